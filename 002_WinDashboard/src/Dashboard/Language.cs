using System.Windows.Forms;
using HwParameters;
using WinDashboard.SetControls;

namespace WinDashboard.Dashboard
{
   /// <summary>
   /// 言語管理クラス
   /// </summary>
   internal class Language
   {
      /// <summary>
      /// ヘルプを取得
      /// </summary>
      private Helper o { get; set; }

      /// <summary>
      /// 全ての言語をエクスポート
      /// </summary>
      /// <param name="workbookPath"></param>
      internal static void ExportAll(string workbookPath)
      {
      }

      /// <summary>
      /// すべての言語をエクスポート
      /// </summary>
      /// <param name="workbookPath"></param>
      /// <param name="checkLanguage"></param>
      internal static void ExportNew(string workbookPath, string checkLanguage)
      {
      }

      /// <summary>
      /// 言語をインポート
      /// </summary>
      /// <param name="workbookPath"></param>
      internal static void Import(string workbookPath)
      {
      }
   }


}
