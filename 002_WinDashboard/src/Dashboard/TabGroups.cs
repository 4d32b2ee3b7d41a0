/*
 * Manages the dashboard's tab groups and keeps the group name on each page in step with them.
 * Groups are matched by ControlName and pages by GroupName, so both must change together. Deleting
 * a non-empty group asks the user first, then moves its pages to the "Default" group and their
 * tabs to the front. New groups go to the front of the group list.
 */
using System;
using System.Windows.Forms;
using System.Linq;
using System.Collections.Generic;
using C1.Win.C1Command;

namespace WinDashboard.Dashboard
{
   internal class TabGroups
   {
      private DashboardForm form;

      internal TabGroups(DashboardForm form)
      {
         this.form = form;
      }

      /// <summary>
      /// Returns true when the group is removed or had no pages, and false when the user answers No
      /// or an exception is shown.
      /// </summary>
      internal bool DeleteGroup(string groupName)
      {
         try
         {
            // IEnumerableで削除したいグループのページをリストに格納
            List<Pages> pagesInGroup = Global.MainDashboard.PageList.Where(x => x.GroupName == groupName).ToList();

            Group groupToDel = Global.MainDashboard.TabGroups.Where(x => x.ControlName == groupName).FirstOrDefault();

            // グループにページが何もない場合
            if (pagesInGroup.Count == 0)
            {
               // グループが何らかある場合
               if (groupToDel != null)
               {
                  // グループ削除
                  Global.MainDashboard.TabGroups.Remove(groupToDel);
               }

               return true;
            }

            // [はい]ボタンの場合
            if (MessageBox.Show(Global.sLanguage[1847], Global.sLanguage[847], MessageBoxButtons.YesNo) == DialogResult.Yes)
            {
               // This is never incremented, so each moved tab page is inserted at the front of the
               // tab strip.
               int index = 0;

               foreach (Pages pg in pagesInGroup)
               {
                  // いったんページを削除
                  Global.MainDashboard.PageList.Remove(pg);

                  // Defaultグループの位置にページを挿入
                  int i = Global.MainDashboard.PageList.IndexOf(Global.MainDashboard.PageList.Where(x => x.GroupName == "Default").FirstOrDefault());
                  // With no page in Default yet, the lookup yields -1 and the page goes to the
                  // start of the list.
                  if (i < 0)
                  {
                     i = 0;
                  }
                  pg.GroupName = "Default";
                  // Each page goes before the first Default page, which after one pass is the page
                  // just moved: moving A then B gives B, A, then the older Default pages.
                  Global.MainDashboard.PageList.Insert(i, pg);

                  // タブページを移動
                  C1DockingTabPage tp = this.form.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pg.Id).FirstOrDefault();
                  // The tab is found by its Tag text equalling the page Id.
                  this.form.c1DockingTab1.TabPages.Remove(tp);
                  this.form.c1DockingTab1.TabPages.Insert(index, tp);
               }

               // グループ削除
               Global.MainDashboard.TabGroups.Remove(groupToDel);

               return true;
            }
            else
            {
               // [いいえ]ボタンの場合
               return false;
            }
         }
         catch (Exception e)
         {
            Global.ErrorMessageBox(e);

            return false;
         }
      }

      /// <summary>
      /// Renames the group at groupInd and relabels its pages, and fails with a message if another
      /// group already has that ControlName.
      /// </summary>
      internal static bool EditGroup(string groupName, int groupInd)
      {
         // IEnumerableで"groupName"と同様なものを検索
         Group existingGroup = Global.MainDashboard.TabGroups.Where(x => x.ControlName == groupName).FirstOrDefault();

         // 指定位置同じなら終了
         if (Global.MainDashboard.TabGroups.IndexOf(existingGroup) == groupInd)
         {
            return true;
         }

         // 指定位置、格納変数が空の場合
         if (existingGroup == null)
         {
            // IEnumerableで検索
            foreach (Pages pg in Global.MainDashboard.PageList.Where(x => x.GroupName == Global.MainDashboard.TabGroups[groupInd].ControlName))
            {
               pg.GroupName = groupName;
            }
            // Pages are relabelled first because they are found by the old ControlName.
            Global.MainDashboard.TabGroups[groupInd].ControlName = groupName;

            return true;
         }
         else
         {
            // 同名のグループが既に存在する場合
            MessageBox.Show("This group with GroupName = " + groupName + " is already exists.");

            return false;
         }
      }

      internal static Group AddGroup()
      {
         try
         {
            Group newGr = new Group
            {
               Name = WinDashboard.Properties.Resources.GroupName + " " + Functions.GetNextGoupNameIndex(),

               ControlName = WinDashboard.Properties.Resources.GroupName + " " + Functions.GetNextControlNameIndex(),

               Id = Guid.NewGuid().ToString(),

               IsDefault = false,

               Enabled = true
            };
            // Name and ControlName take separate counters, and English copies ControlName. The
            // group is inserted at index 0, and null is returned if anything throws.
            newGr.English = newGr.ControlName;

            // 先頭に新しいグループを挿入
            Global.MainDashboard.TabGroups.Insert(0, newGr);

            return newGr;
         }
         catch (Exception e)
         {
            Global.ErrorMessageBox(e);

            return null;
         }
      }

      internal static void UpdateGroup(string groupName)
      {
         // IEnumerableで検索
         foreach (Group group in Global.MainDashboard.TabGroups.Where(x => x.ControlName == groupName))
         {
            group.ControlName = groupName;
         }
      }
   }
}
