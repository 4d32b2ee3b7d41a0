/*
 * Shows a tooltip beside the hovered entry of a C1ComboBox drop-down list. The constructor walks
 * the drop-down form's first-child chain to the XView and subscribes to its MouseMove. Each move
 * maps the hovered element's position among its siblings to a combo item, which must be an
 * ItemToopTip, and shows that item's tooltip text. Dispose unsubscribes and disposes the tooltip.
 */
namespace WinDashboard.Dashboard
{
   using C1.Win.C1Input;
   using C1.Win.C1SuperTooltip;
   using C1.Framework;
   using System.Windows.Forms;
   using System.Drawing;

   /// <summary>
   /// ツールチップサービス クラス
   /// </summary>
   internal class ToolTipService : System.IDisposable
   {
      /// <summary>
      /// View変数
      /// </summary>
      private XView _view;

      /// <summary>
      /// C1Combo変数
      /// </summary>
      private C1ComboBox _owner;

      /// <summary>
      /// ツールチップ変数
      /// </summary>
      private C1SuperTooltip _toolTip;

      /// <summary>
      /// ホバー位置変数
      /// </summary>
      private int _hoveredIndex = -1;

      /// <summary>
      /// 初期化
      /// </summary>
      /// <param name="owner"></param>
      public ToolTipService(C1ComboBox owner)
      {
         // ツールチップ
         this._toolTip = new C1SuperTooltip();

         this._owner = owner;
         // Descends through Controls[0] until an XView or a childless control is reached; if the
         // last one is not an XView, the cast below throws.
         System.Windows.Forms.Control form = ((C1DropDownControl)owner).DropDownForm;
         // XViewを検索
         for (; (form.Controls.Count > 0) && !(form is XView); form = form.Controls[0])
         {
         }
         this._view = (XView)form;
         this._view.MouseMove += this.Xview_MouseMove;
      }

      /// <summary>
      /// 破棄
      /// </summary>
      public void Dispose()
      {
         // XViewが有る場合
         if (this._view != null)
         {
            this._view.MouseMove -= this.Xview_MouseMove;
            this._view = null;
         }

         this._owner = null;

         // ツールチップが有る場合
         if (this._toolTip != null)
         {
            this._toolTip.Hide();
            this._toolTip.Dispose();
            this._toolTip = null;
         }
      }

      /// <summary>
      /// マウスムーブ時の処理
      /// </summary>
      /// <param name="sender"></param>
      /// <param name="e"></param>
      private void Xview_MouseMove(object sender, MouseEventArgs e)
      {
         // ホバー要素がnullで無い場合(if文を結合したら循環的複雑度違反の可能性あり)
         if (this._view.HoveredElement != null)
         {
            // ホバー要素の親がnullで無い場合
            if (this._view.HoveredElement.Parent != null)
            {
               // どの単語の上か
               int index = this._view.HoveredElement.Parent.Children.IndexOf(this._view.HoveredElement);

               // Starting at -1 means the first hover always shows a tooltip, while staying on the
               // same item does not show it again.
               if (this._hoveredIndex != index)
               {
                  this._hoveredIndex = index;

                  System.Drawing.Rectangle rect = this._view.GetBounds(this._view.HoveredElement);

                  Point point = rect.Location;
                  // Moves the point to the element's top-right corner: bounds at (10, 20) with
                  // width 80 give (90, 20).
                  point.Offset(rect.Width, 0);   // Optional line aligns tooltip to item.

                  // Assumes the sibling index equals the item's index in Items.
                  this._toolTip.Show(((ItemToopTip)this._owner.Items[this._hoveredIndex]).toolTip, this._view, point);
               }
            }
         }
      }
   }


   /// <summary>
   /// Pairs the text shown in the list with its tooltip text.
   /// </summary>
   public class ItemToopTip
   {
      public ItemToopTip(string value, string toolTip)
      {
         this.value = value;
         this.toolTip = toolTip;
      }

      /// <summary>
      /// ToString
      /// </summary>
      /// <returns></returns>
      public override string ToString()
      {
         // Only value is returned, so the tooltip text is not part of the item's text.
         return this.value;
      }

      /// <summary>
      /// Value変数
      /// </summary>
      public string value { get; set; }

      /// <summary>
      /// Tool変数
      /// </summary>
      public string toolTip { get; set; }

   }
}
