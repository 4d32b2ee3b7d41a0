/*
 * Holds the dashboard designer's process-wide state in static members: language strings, raster
 * settings, the open file and page data, edit and move modes, and the current selection with its
 * mouse flags. Other code reads and writes these members directly, so every form and control
 * shares one instance of each. InitGlobal rebuilds the designer fields with fresh objects and
 * default flags. Clear empties the loaded file's data in place when another file is read. Setting
 * bDemoVersion calls back through CheckDemoVersionState, and SetDeskTopFont turns separate font
 * settings into the shared DesktopFont.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

using HwParameters;
using WinDashboard.UserControls;
using WinDashboard.HelperControls.Enums;

namespace WinDashboard.Dashboard
{
    public static class Global
    {
        #region FIELDS
        /// <summary>
        /// SprachDeklaration
        /// </summary>
        public static string[] sLanguage;

        /// <summary>
        /// Pixel pro Rasterpunkt
        /// </summary>
        public static int RasterPixel;

        public static bool bBitParamsInClearText;

        public static bool kProgramLightVersion;

        internal static Point DashLineselectionStart;

        internal static Point DashLineselectionEnd;

        /// <summary>
        /// IdentifierFieldName
        /// </summary>
        public static string FileId { get; set; }

        /// <summary>
        /// Created when the class is first used and replaced by a new instance each time InitGlobal
        /// runs, so references taken before that call keep pointing at the old object.
        /// </summary>
        internal static Main MainDashboard = new Main();

        /// <summary>
        /// DashboardDateiname mit Pfad
        /// </summary>
        public static string CurrentFile = "";

        /// <summary>
        /// ImageDateiname mit Pfad
        /// </summary>
        public static string CurrentImgFile = "";

        /// <summary>
        /// AktuellerOrdnerfüranwendungseitigeTempDateienSpeicherung
        /// </summary>
        public static string TempFolder = "";

        /// <summary>
        /// Starts at 1 and is set back to 1 by InitGlobal; Clear leaves it unchanged.
        /// </summary>
        internal static short wSearchMask = 1;

        /// <summary>
        /// Bearbeitungsmodus
        /// </summary>
        public static bool IsEditMode = false;

        /// <summary>
        /// MoveCopy-Modus
        /// </summary>
        internal static bool isMoveCopy = false;


        /******************************************************************************************************
         SELEKTIONSBEREICH
        *******************************************************************************************************/

        /// <summary>
        /// Darstellung von Rahmen um Gruppe
        /// </summary>
        internal static bool bBoundVisible = true;

        /// <summary>
        /// Darstellung des Propertygrids im linken Bereich
        /// </summary>
        internal static bool bGridPropertyVisible = true;

        /// <summary>
        /// FlagPanelMove
        /// </summary>
        internal static bool bIsMove { get; set; }

        /// <summary>
        /// Rasteraktiv
        /// </summary>
        public static bool RasterActive = false;

        /// <summary>
        /// RasterSichtbar
        /// </summary>
        public static bool RasterVisible = false;

        /// <summary>
        /// Reset to false by InitGlobal; Clear does not touch it.
        /// </summary>
        public static bool isFormClosing = false;

        public static bool isAdaptiveWorkMode = false;

        /// <summary>
        /// AktuelleEbene PanelsList
        /// </summary>
        public static int StandardPanelListIndex = 0;

        /// <summary>
        /// BereichNavigationPanelsistdarzstellen
        /// </summary>
        public static bool LeftPanelVisible = false;

        /// <summary>
        /// ReduzierenPanels
        /// </summary>
        public static bool bCollapsedPanel = false;

        /// <summary>
        /// IdentifikationmultipleZuordnungvonComboBoxDatenersetzung
        /// </summary>
        public static bool bIsByComboChange = false;

        public static bool bFullAccess = false;

        /// <summary>
        /// Invoked by the bDemoVersion setter on every assignment, including one that does not
        /// change the value; the call is skipped while this is null.
        /// </summary>
        public static Action CheckDemoVersionState;

        public static bool bIsSaveChange = false;

        /// <summary>
        /// InitGlobal replaces this list with a new empty one, whereas Clear leaves it as it is.
        /// </summary>
        public static List<string> CurrentPagesId = new List<string>();
        #endregion
        #region PROPERTIES

        /// <summary>
        /// AktuelleDeskTopFont
        /// </summary>
        public static System.Drawing.Font DesktopFont { get; set; }

        /// <summary>
        /// DesktopMainParameter ( sichtbarer Desktop )
        /// </summary>
        public static Parameters MainParameters = new Parameters();

        /// <summary>
        /// AktuelleObject / Gerät / Bargraph usw.
        /// </summary>
        internal static GeneralObject genObject = new GeneralObject();

        /// <summary>
        /// Selektion rechteck
        /// </summary>
        internal static System.Drawing.Rectangle groupRectangle { get; set; }

        /// <summary>
        /// ObjectSelektion
        /// </summary>
        internal static PosSizableRect nodeSelected = PosSizableRect.None;

        /// <summary>
        /// MehrfachSelektion AnordnungControle
        /// </summary>
        internal static List<Control> SelectedControls = new List<Control>();

        /// <summary>
        /// Like SelectedControls, InitGlobal swaps in a new list here instead of emptying the
        /// existing one.
        /// </summary>
        internal static List<PosSizableRect> listPosSizableRect = new List<PosSizableRect>();

        /// <summary>
        /// Bereich um das UserControl herum
        /// </summary>
        internal static System.Drawing.Rectangle controlRectangle { get; set; }

        /// <summary>
        /// AktuelleAufforderungModus
        /// </summary>
        internal static SizableRectAction prevState = SizableRectAction.Delete;

        internal static bool bPanelMouseDown { get; set; }

        internal static bool bRectangleMouseDown { get; set; }

        /// <summary>
        /// ZielAnordnung Group Elemente
        /// </summary>
        internal static Point pastePoint
        {
            // Backed by _pastePoint, which starts at (0, 0); neither InitGlobal nor Clear resets
            // it, so the last value stays until overwritten.
            get
            {
                return _pastePoint;
            }
            set
            {
                _pastePoint = value;
            }
        }

        /// <summary>
        /// AktuelleSelektion
        /// </summary>
        internal static SelectionType selectionType = SelectionType.None;

        /// <summary>
        /// Umgang mit bewegbaren UserControls
        /// </summary>
        private static MovePanel movePanel = new MovePanel();

        /*-----------------------------------------------------
        ProgrammModus
         ------------------------------------------------------*/

        public static ConfigPackager VersionDB = new ConfigPackager();

        /// <summary>
        /// DemoversionVollversion
        /// </summary>
        public static bool bDemoVersion
        {
            get
            {
                return _bDemoVersion;
            }
            // Stores the flag before notifying, so a handler attached to CheckDemoVersionState
            // already reads the new value.
            set
            {
                _bDemoVersion = value;
                CheckDemoVersionState?.Invoke();
            }
        }

        /// <summary>
        /// Has no initializer, so it is null until assigned elsewhere.
        /// </summary>
        public static List<DBMenuItemFull> AllMenu { get; set; }


        /*************************************************************************************************
        GLOBAL-VARIABLEN
        *************************************************************************************************/

        /// <summary>
        /// DemoVersion
        /// </summary>
        private static bool _bDemoVersion = false;

        public static bool bWithEditor = false;

        /// <summary>
        /// Null until assigned; neither InitGlobal nor Clear resets it.
        /// </summary>
        internal static Pages ActivePage;
        private static Point _pastePoint = new Point(0, 0);
        #endregion
        #region METHODS
        /// <summary>
        /// Restores the designer fields to their start values. Each list and object is replaced
        /// with a new instance rather than emptied, so code that kept a reference to the old
        /// SelectedControls or genObject will not see later changes. The file path, FileId,
        /// sLanguage, raster and demo settings are left as they are.
        /// </summary>
        internal static void InitGlobal()
        {
            /*-----------------------------
            INITIALISIEREN FELDER DESIGNER
             ----------------------------*/
            MainDashboard = new Main();

            // Empties the temp folder path, so it must be set again before anything relies on it
            // after this call.
            TempFolder = "";
            wSearchMask = 1;

            IsEditMode = false;
            bIsMove = false;
            isMoveCopy = false;

            /*----------------------------------------
             SELEKTIONSBEREICH
             ----------------------------------------*/
            bBoundVisible = true;
            bGridPropertyVisible = true;
            bIsByComboChange = false;
            bIsSaveChange = false;

            // Index 0 selects the first entry of the panel lists.
            StandardPanelListIndex = 0;

            /*----------------------------------------
             AktuelleSelektion
             ----------------------------------------*/
            CurrentPagesId = new List<string>();

            /*---------------------------------------
             ProgrammModus
             ---------------------------------------*/
            new Parameters();
            genObject = new GeneralObject();
            
            // Selection goes back to nothing selected: no sizing handle, no controls, no handle
            // list and no mouse button held on a panel or rectangle.
            nodeSelected = PosSizableRect.None;
            SelectedControls = new List<Control>();
            listPosSizableRect = new List<PosSizableRect>();
            // Delete matches the field's own initial value.
            prevState = SizableRectAction.Delete;
            bPanelMouseDown = false;
            bRectangleMouseDown = false;
            selectionType = SelectionType.None;

            isFormClosing = false;
        }

        /// <summary>
        /// WennneueDateieingelesenwird werden allealtenParameterwieder gelöscht
        /// </summary>
        public static void Clear()
        {
            // Empties the loaded document's data so the next file starts from nothing. The lists
            // here are emptied in place, so holders of these lists see them empty; CurrentImgFile,
            // CurrentPagesId and the mode flags are not touched.
            FileId = null;
            MainDashboard.FileId = null;
            // Only the Main instance currently held in MainDashboard has its page list emptied.
            MainDashboard.PageList.Clear();
            CurrentFile = "";
            VersionDB.MenuItems.Clear();
            MainParameters.ActivePageParameters.Clear();
            SelectedControls.Clear();
        }

        /// <summary>
        /// ErrorMessageBox
        /// </summary>
        /// <param name="ex"></param>
        internal static void ErrorMessageBox(Exception ex)
        {
            // The caption is entry 7 of sLanguage, so the language array must hold at least eight
            // entries before this runs; the text is the full exception string, including its stack
            // trace.
            MessageBox.Show(ex.ToString(), sLanguage[7],
                            MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        /// <summary>
        /// Bold and italic are OR-ed onto Regular: bBold true with bItalic false gives Bold, and
        /// both true give Bold | Italic.
        /// </summary>
        public static void SetDeskTopFont(string sName,
                                          double wSize,
                                          bool bBold,
                                          bool bItalic,
                                          byte cCharset)
        {
            System.Drawing.FontStyle style = System.Drawing.FontStyle.Regular;

            style = bBold ? style | System.Drawing.FontStyle.Bold : style;

            style = bItalic ? style | System.Drawing.FontStyle.Italic : style;

            // wSize is narrowed to float and read in points, and cCharset is passed as the GDI
            // character set.
            DesktopFont = new System.Drawing.Font(sName, (float)wSize, style, GraphicsUnit.Point, cCharset);
        }
        #endregion
    }
}
