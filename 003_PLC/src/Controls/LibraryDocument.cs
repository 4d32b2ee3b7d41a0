/*
 * Prepares a shape library document with full protection and a gradient background, and adds
 * diagram elements to it as named masters.
 */
using System.Linq;
using Nevron.Diagram;
using Nevron.GraphicsCore;

namespace PLC.Controls
{
    internal static class LibraryDocument
    {
        public static void Initialize(NLibraryDocument _libDoc)
        {
            // Sets every ability flag in the document's protection mask.
            _libDoc.Protection = new NAbilities(Nevron.Diagram.AbilitiesMask.All);
            _libDoc.BackgroundStyle.FillStyle = ControlStyling.CreateGradienStyle();
            
        }

        public static void AddShape(this NLibraryDocument _libDoc, INDiagramElement shape, string shapeName)
        {
            // A null document makes the call do nothing.
            if (_libDoc != null)
            {
                // Wraps the shape in a master measured in pixels under the given name.
                NMaster master = new NMaster(shape, NGraphicsUnit.Pixel, shapeName, " ");
                _libDoc.AddChild(master);
            }
        }
    }
}
