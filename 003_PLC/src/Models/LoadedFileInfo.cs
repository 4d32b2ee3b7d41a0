/*
 * Wraps a loaded PLC file and exposes its code, hardware type and software version the same way
 * for both of its possible sources. The source is either a PlcDocument or a raw string array.
 * DataFromFile chooses between them: a document wins, otherwise the stored array is returned, and
 * with neither every property returns an empty string.
 */
namespace PLC.Models
{
    /// <summary> Create a dynamic collection of the current PlcCode information
    /// </summary>
    public class LoadedFileInfo
    {
        private string[] codeFromFile;

        public string FileName { get; private set; }

        internal PlcDocument FileContent { get; private set; }

        public LoadedFileInfo()
        {
            FileName = string.Empty;
            DataFromFile = null;
            FileContent = null;
        }

        /// <summary>
        /// When doc is non-null, plcCode is ignored. The array form must hold the code, hardware
        /// type and software version at indexes 0, 1 and 2.
        /// </summary>
        public LoadedFileInfo(string fileName, PlcDocument doc, string[] plcCode = null)
        {
            FileName = fileName;
            if (doc == null)
            {
                DataFromFile = plcCode;
            }
            else
                FileContent = doc;
        }

        internal string[] DataFromFile
        {
            get
            {
                // A new array is built from the document on each read, so it reflects later edits
                // to the document's properties. The element order matches the indexes the
                // properties below read.
                if (FileContent == null)
                    return codeFromFile;
                else
                    return new string[3] { FileContent.PlcCode, FileContent.HardWareTyp, FileContent.SoftWareVersion };
            }
            private set
            {
                codeFromFile = value;
            }
        }

        public string PlcCode
        {
            get
            {
                if (DataFromFile != null)
                    return DataFromFile[0];
                else
                    return string.Empty;
            }

        }

        public string SoftWareVersion
        {
            get
            {
                if (DataFromFile != null)
                    return DataFromFile[2];
                else
                    return string.Empty;
            }
        }

        public string HardWareTyp
        {
            get
            {
                if (DataFromFile != null)
                    return DataFromFile[1];
                else
                    return string.Empty;
            }
        }
    }

}
