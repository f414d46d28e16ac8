/*
 * Lays out dispatch schedule items for display. One method splits the screen width evenly into
 * schedule columns. The other groups overlapping appointments in each technician column and gives
 * each item a rectangle. Items are walked in list order, and each either joins the current overlap
 * group in the first sub-column where it collides with nothing, or starts a new group. After
 * grouping, every placed item gets a horizontal position and width on a 0–100 scale from its
 * sub-column and the group's sub-column count, and a vertical position and height in minutes from
 * midnight.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using SolveTia.DataAccessLayer;
using SolveTia.Models;

namespace SolveTia.Controllers
{
   public class DispatchManagementController
    {
       #region calculate overlap coordinates

       /// <summary>
       /// Caps the sub-columns per overlap group; CalculateItemCoordinates has width cases only for
       /// counts 1 through 5, so raising this needs matching cases there.
       /// </summary>
       protected const int MAX_OVERLAP_COLUMNS = 5;
       /// <summary>
       /// Also serves as the minutes-per-hour factor in YPositionFromDateTime, so one vertical unit
       /// is one minute.
       /// </summary>
       protected const int MINIMUM_ITEM_HEIGHT = 60;
       protected const int MINIMUM_PRIORITYPANE_HEIGHT = 10;

       /// <summary>
       /// Fits as many columns of at least MinColumnWidth as the screen holds and spreads the
       /// leftover across them. For example, width 1000 and minimum 300 give 3 columns with a
       /// remainder of 100, so each column is 333.33 wide; every column in the model gets that
       /// width.
       /// </summary>
       public static void CalculateScheduleColumnCoordinates(DispatchScheduleModel model, decimal ScreenWidth, decimal MinColumnWidth)
       {
           int columnsPerView = System.Convert.ToInt32(Math.Floor(System.Convert.ToDouble(ScreenWidth / MinColumnWidth)));
           decimal remainder = ScreenWidth - (MinColumnWidth * columnsPerView);
           decimal width = MinColumnWidth + (remainder / columnsPerView);
           model.MaxColumnsPerPage = columnsPerView;
           foreach (var column in model.Columns)
           {
               column.ColumnWidth = width;
           }
           
       }
       
       /// <summary>
       /// Only Tech columns are laid out; items in other column types are left untouched.
       /// </summary>
       public static void Calculate(DispatchScheduleModel model)
       {
           foreach (var column in model.Columns)
           {
               if (column.ColumnType == DispatchScheduleColumnModel.ColumnTypeEnum.Tech) 
                    Calculate(column);
           }
       }
       
       /// <summary>
       /// Only the most recent group is tested for collisions, so grouping depends on the order of
       /// model.Items: an item that misses the current group starts a new one even if it would
       /// collide with an earlier group.
       /// </summary>
       private static void Calculate(DispatchScheduleColumnModel model)
       {
           //build the grouped overlap items
           List<OverlapGroup> groups = new List<OverlapGroup>();
           OverlapGroup cur_group = null;
           foreach (DispatchScheduleItemModel item in model.Items)
           {
               if (cur_group == null)
               {
                   cur_group = CreateNewGroup(item);
                   groups.Add(cur_group);
               }
               else
               {
                   if (DoesObjectOverlapInGroup(item, cur_group))
                   {
                       FitItemIntoOverlapGroup(item, cur_group);
                   }
                   else
                   {
                       cur_group = CreateNewGroup(item);
                       groups.Add(cur_group);
                   }
               }
           }

           //calculate the coordinates of all items
           CalculateItemCoordinates(groups);
       }

       /// <summary>
       /// Horizontal values split 0–100 evenly by the group's sub-column count, with three columns
       /// taking 33, 33 and 34 so they still total 100; every item in a group uses the group's
       /// count, even one that collides with nothing.
       /// </summary>
       private static void CalculateItemCoordinates(List<OverlapGroup> groups)
       {
           foreach (OverlapGroup group in groups)
           {
               int cur_col = 0;
               int col_count = group.Columns.Count;
               foreach (OverlapColumn column in group.Columns)
               {
                   foreach (OverlapColumnGroup colgroup in column.Groups)
                   {
                       foreach (DispatchScheduleItemModel item in colgroup.Items)
                       {
                           //set rect
                           item.Rect = new RectangleModel();
                           switch (col_count)
                           {                          
                               case 1:
                                    item.Rect.X = 0;
                                    item.Rect.Width = 100;
                                    break;
                               case 2:
                                   switch(cur_col)
                                   {
                                       case 0:item.Rect.X = 0; break;
                                       case 1:item.Rect.X = 50; break;
                                   }
                                   item.Rect.Width = 50; break;
                               case 3:
                                   switch (cur_col)
                                   {
                                       case 0:item.Rect.X = 0; item.Rect.Width =33; break;
                                       case 1:item.Rect.X = 33; item.Rect.Width = 33; break;
                                       case 2:item.Rect.X = 66; item.Rect.Width = 34; break;
                                   }
                                   break;
                               case 4:
                                  switch (cur_col)
                                   {
                                       case 0:item.Rect.X = 0; break;
                                       case 1:item.Rect.X = 25; break;
                                       case 2:item.Rect.X = 50; break;
                                       case 3:item.Rect.X = 75; break;
                                   }
                                   item.Rect.Width = 25; break;
                               case 5:
                                   switch (cur_col)
                                   {
                                       case 0:item.Rect.X = 0; break;
                                       case 1:item.Rect.X = 20; break;
                                       case 2:item.Rect.X = 40; break;
                                       case 3:item.Rect.X = 60; break;
                                       case 4:item.Rect.X = 80; break;
                                   }
                                        item.Rect.Width = 20; break;
                           }

                           // Example: 9:00 to 9:20 gives Y 540 and height 20, so
                           // PriorityPaneHeight is 20 but Rect.Height is raised to 60; an end time
                           // earlier in the day than the start gives a negative height, which both
                           // minimums replace.
                           item.Rect.Y = YPositionFromDateTime(item.StartDateTime);
                           int height = YPositionFromDateTime(item.EndDateTime) - item.Rect.Y;
                           if (height < MINIMUM_PRIORITYPANE_HEIGHT) item.PriorityPaneHeight=MINIMUM_PRIORITYPANE_HEIGHT; else item.PriorityPaneHeight = height;
                           if (height < MINIMUM_ITEM_HEIGHT) item.Rect.Height=MINIMUM_ITEM_HEIGHT; else item.Rect.Height = height;
                       }
                   }
                   // cur_col is the sub-column index within this group and starts again at 0 for
                   // the next group.
                   cur_col++;
               }
           }
       }

       /// <summary>
       /// Returns minutes since midnight, e.g. 9:30 gives 30 + 9 × 60 = 570; the date part is
       /// ignored.
       /// </summary>
       private static int YPositionFromDateTime(DateTime value)
       {
           int hour = value.Hour;
           int minute = value.Minute;
           return minute + (hour * MINIMUM_ITEM_HEIGHT);
       }

       /// <summary>
       /// A sub-column with no collision at all takes the item into its first column group. If
       /// every sub-column collides and the group already has MAX_OVERLAP_COLUMNS, the item is
       /// added nowhere, and CalculateItemCoordinates never sets its Rect.
       /// </summary>
       private static void FitItemIntoOverlapGroup(DispatchScheduleItemModel item, OverlapGroup group)
       {
           foreach (OverlapColumn col in group.Columns)
           {
               if (!DoesObjectOverlapInColumn(item, col))
               {
                   foreach (OverlapColumnGroup colgroup in col.Groups)
                   {
                       if (!DoesObjectOverlapInColumnGroup(item, colgroup))
                       {
                           colgroup.Items.Add(item);
                           return;
                       }
                   }
               }
           }

           if (group.Columns.Count < MAX_OVERLAP_COLUMNS)
               group.Columns.Add(CreateNewColumn(item));
       }

       private static OverlapGroup CreateNewGroup(DispatchScheduleItemModel model)
       {
           OverlapGroup new_group = new OverlapGroup();
           new_group.Columns.Add(CreateNewColumn(model));
           return new_group;
       }

       private static OverlapColumn CreateNewColumn(DispatchScheduleItemModel model)
       {
           OverlapColumn new_col = new OverlapColumn();
           OverlapColumnGroup new_colgroup = new OverlapColumnGroup();
           new_colgroup.Items.Add(model);
           new_col.Groups.Add(new_colgroup);
           return new_col;
       }


       /// <summary>
       /// The three Does… methods apply the same pairwise test at widening scope: column group,
       /// then sub-column, then whole group.
       /// </summary>
       private static bool DoesObjectOverlapInGroup(DispatchScheduleItemModel obj, OverlapGroup group)
       {
           //test each column to see if collides
           foreach (OverlapColumn col in group.Columns)
           {
               if (DoesObjectOverlapInColumn(obj, col))
                   return true;
           }
           return false;
       }
       
       private static bool DoesObjectOverlapInColumn(DispatchScheduleItemModel obj, OverlapColumn column)
       {
           //test each column group to see if collides
           foreach (OverlapColumnGroup colgroup in column.Groups)
           {
               if (DoesObjectOverlapInColumnGroup(obj, colgroup))
                   return true;
           }
           return false;
       }
       
       private static bool DoesObjectOverlapInColumnGroup(DispatchScheduleItemModel obj, OverlapColumnGroup columngroup)
       {
           //test each segment to see if collides
           foreach (DispatchScheduleItemModel sss in columngroup.Items)
           {
               if (DoObjectsOverlap(obj, sss))
                   return true;
           }
           return false;
       }

       /// <summary>
       /// Short items are stretched to MINIMUM_ITEM_HEIGHT before testing, matching their drawn
       /// height. So 9:00–9:10 and 9:30–10:00 collide, because the first is treated as 9:00–10:00.
       /// The comparison is strict, so an item ending exactly when another starts does not collide.
       /// </summary>
       private static bool DoObjectsOverlap(DispatchScheduleItemModel obj1, DispatchScheduleItemModel obj2)
       {
           int r1y1 = YPositionFromDateTime(obj1.StartDateTime);
           int r1y2 = YPositionFromDateTime(obj1.EndDateTime);
           int r2y1 = YPositionFromDateTime(obj2.StartDateTime);
           int r2y2 = YPositionFromDateTime(obj2.EndDateTime);

           if ((r1y2 - r1y1) < MINIMUM_ITEM_HEIGHT)
               r1y2 = r1y1 + MINIMUM_ITEM_HEIGHT;

           if ((r2y2 - r2y1) < MINIMUM_ITEM_HEIGHT)
               r2y2 = r2y1 + MINIMUM_ITEM_HEIGHT;

           if (r1y2 > r2y1 && r2y2 > r1y1)
               return true;
           else
               return false;
       }

       #endregion


       #region private classes

       /// <summary>
       /// Top level of the nesting: a run of overlapping items split into side-by-side sub-columns.
       /// </summary>
       protected class OverlapGroup
       {
           private List<OverlapColumn> _columns = new List<OverlapColumn>();
           
           public List<OverlapColumn> Columns
           {
               get { return _columns; }
               set { _columns = value; }
           }
       }

       /// <summary>
       /// One sub-column; its column groups hold items that do not collide with each other.
       /// </summary>
       protected class OverlapColumn
       {
           private List<OverlapColumnGroup> _groups = new List<OverlapColumnGroup>();
           
           public List<OverlapColumnGroup> Groups
           {
               get { return _groups; }
               set { _groups = value; }
           }
       }

       protected class OverlapColumnGroup
       {   
           private List<DispatchScheduleItemModel> _items = new List<DispatchScheduleItemModel>();

           public List<DispatchScheduleItemModel> Items
           {
               get { return _items; }
               set { _items = value; }
           }
       }

       #endregion
    }
}
