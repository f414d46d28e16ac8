/*
 * A WPF user control that shows a view model's custom list view in a C1 FlexGrid. Assigning
 * ViewModel binds the control and subscribes it to the view model's property, save and print
 * events. A "BeginInit" property change rebuilds the grid columns from the custom field list, and
 * the nested cell factory then draws headers and cells by data type. Column drags, resizes, sorts,
 * double-clicks and right-clicks go back to the view model's commands, while popup close handlers
 * clear the matching view model flags.
 */
namespace MivaRo
{
	using System;
	using System.Windows;
	using System.Windows.Controls;
	using System.Windows.Data;
	using System.Windows.Documents;
	using System.Windows.Input;
	using System.Windows.Media;
	using System.Windows.Media.Animation;
	using System.Collections.ObjectModel;
	using System.Collections.Generic;
	using System.ComponentModel;
	using SolveTia.Models;
	using SolveTia.ViewModels;
	using C1.WPF.FlexGrid;


	public partial class ctlViewList : UserControl
	{
		private ViewListViewModel _viewmodel = null;
		public ViewListViewModel ViewModel
		{
			get
			{
				return _viewmodel;
			}
			// The value must not be null, because its Dispatcher is dereferenced right after it
			// becomes the DataContext.
			set
			{
				_viewmodel = value;
				this.DataContext = value;
				_viewmodel.Dispatcher.NavigationBorder = NavigationPage;
				_viewmodel.PropertyChanged += _viewmodel_PropertyChanged;
				_viewmodel.Save += _viewmodel_Save;
				_viewmodel.Print += _viewmodel_Print;
			}
		}

		private void _viewmodel_Save(string file)
		{
			// Writes the grid's contents as CSV to the path that the view model's Save event
			// supplies.
			MyFlexGrid.Save(file, FileFormat.Csv);
		}

		private void _viewmodel_Print()
		{
			MyFlexGrid.Print("ListViewData");
		}

		public ctlViewList()
		{
			InitializeComponent();
		}

		/// <summary>
		/// The property names act as signals from the view model. "Search" moves keyboard focus to
		/// the search box, and "BeginInit" rebuilds the grid layout.
		/// </summary>
		private void _viewmodel_PropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			switch (e.PropertyName)
			{
				case "Search":
					try
					{
						Keyboard.Focus(tbSearch);
					}
					catch { }

					break;
				case "BeginInit":
					// The factory gets the current field list before the columns are cleared and
					// rebuilt, so the grid ends with one column per custom field, in list order.
					MyFlexGrid.CellFactory = new MyCellFactory(ViewModel.View.CustomViewFields, this);
					MyFlexGrid.AreRowGroupHeadersFrozen = false;
					MyFlexGrid.AllowMerging = AllowMerging.Cells;
					MyFlexGrid.GroupRowPosition = GroupRowPosition.AboveData;
					MyFlexGrid.ColumnHeaders.Rows[0].Height = 25;
					MyFlexGrid.Columns.Clear();
					MyFlexGrid.AllowMerging = AllowMerging.Cells;
					MyFlexGrid.GroupRowPosition = GroupRowPosition.None;
					foreach (ReportViewCustomFieldModel vm in _viewmodel.View.CustomViewFields)
					{
						// The binding path swaps spaces for underscores, while ColumnName and
						// Header keep the field name as it is. For example, "Due Date" binds to
						// Due_Date but is shown as "Due Date".
						string xfieldname = vm.FieldName.Replace(' ', '_');
						var col = new Column() { ColumnName = vm.FieldName, Width = new GridLength((double)vm.Width), Binding = new Binding(xfieldname), Header = vm.FieldName };
						if (vm.DataType == ReportViewFilterModel.DataTypeEnum.DateTime)
						{
							// The name check ignores case because of ToUpper. "Start Time" gets
							// "g" (date and short time), and "Created" gets "d" (short date only).
							if (vm.FieldName.ToUpper().Contains("TIME"))
								col.Format = "g";
							else
								col.Format = "d";
						}
						else if (vm.DataType == ReportViewFilterModel.DataTypeEnum.Decimal)
						{
							col.Format = "n2";
						}

						// Each of the four listed aggregates maps to its FlexGrid counterpart. Any
						// other value leaves the column's GroupAggregate unset.
						if (vm.GroupAggregate != ReportViewCustomFieldModel.GroupAggregateEnum.None)
						{
							switch (vm.GroupAggregate)
							{
								case ReportViewCustomFieldModel.GroupAggregateEnum.Average:
									col.GroupAggregate = Aggregate.Average;
									break;
								case ReportViewCustomFieldModel.GroupAggregateEnum.Max:
									col.GroupAggregate = Aggregate.Maximum;
									break;
								case ReportViewCustomFieldModel.GroupAggregateEnum.Min:
									col.GroupAggregate = Aggregate.Minimum;
									break;
								case ReportViewCustomFieldModel.GroupAggregateEnum.Sum:
									col.GroupAggregate = Aggregate.Sum;
									break;
							}
						}

						// The grid already allows cell merging, so grouped fields merge adjacent
						// equal cells.
						if (vm.Group)
							col.AllowMerging = true;

						MyFlexGrid.Columns.Add(col);
					}

					break;
			}
		}



		private void MyFlexGrid_ItemsSourceChanged(object sender, EventArgs e)
		{
		}

		private void MyFlexGrid_SelectionChanged(object sender, CellRangeEventArgs e)
		{
		}

		private void MyFlexGrid_DraggedColumn(object sender, CellRangeEventArgs e)
		{
			// Collects the column names in their new display order, turning underscores into
			// spaces, and hands the list to the reorder command.
			List<string> temp = new List<string>();
			foreach (Column col in MyFlexGrid.Columns)
			{
				temp.Add(col.ColumnName.Replace('_', ' '));
			}
			ViewModel.ColumnReorderCommand.Execute(temp);
		}

		private void MyFlexGrid_ResizedColumn(object sender, CellRangeEventArgs e)
		{
			Column col = MyFlexGrid.Columns[e.Column];
			// Only the field name and the new ActualWidth are sent, wrapped in a fresh model
			// rather than the stored field entry.
			ReportViewCustomFieldModel xmodel = new ReportViewCustomFieldModel { FieldName = col.ColumnName.Replace('_', ' '), Width = (decimal)col.ActualWidth };
			ViewModel.ColumnResizeCommand.Execute(xmodel);
		}

		public void SetFocus()
		{
			Keyboard.Focus(tbSearch.tbSearch);
		}

		private void ActivitiesPopup_Closed(object sender, EventArgs e)
		{
			if (ViewModel.AreActionsOpen)
				ViewModel.AreActionsOpen = false;
		}

		private void AddOptionsPopup_Closed(object sender, EventArgs e)
		{
			if (ViewModel.AreAddOptionsOpen)
				ViewModel.AreAddOptionsOpen = false;
		}

		private void RefineFiltersPopup_Closed(object sender, EventArgs e)
		{
			if (ViewModel.IsRefineFiltersOpen)
				ViewModel.IsRefineFiltersOpen = false;
		}

		private void MyFlexGrid_MouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			HitTestInfo ht = MyFlexGrid.HitTest(e);
			// Only data cells trigger an edit, so double-clicks on headers do nothing.
			if (ht.CellType == CellType.Cell)
			{
				if (ViewModel != null)
				{
					ViewModel.EditCommand.Execute(null);
				}
			}
		}

		/// <summary>
		/// Renders column headers and data cells to match each column's DataType. CustomView holds
		/// the field list that was given at construction.
		/// </summary>
		public class MyCellFactory : CellFactory
		{
			public MyCellFactory(ObservableCollection<ReportViewCustomFieldModel> customView, ctlViewList source)
			{
				CustomView = customView;
				_source = source;
			}

			public ObservableCollection<ReportViewCustomFieldModel> CustomView { get; set; }
			private ctlViewList _source { get; set; }

			public override void CreateColumnHeaderContent(C1FlexGrid grid, Border bdr, CellRange range)
			{
				Column col = grid.Columns[range.Column];

				TextBlock lbl = new TextBlock();
				lbl.VerticalAlignment = VerticalAlignment.Center;
				lbl.IsHitTestVisible = false;
				// Header text follows the cell alignment: bool columns are centred and decimal or
				// int columns are right-aligned. Headers of all other types keep the default
				// alignment.
				if (col.DataType == typeof(bool))
					lbl.HorizontalAlignment = HorizontalAlignment.Center;
				else if (col.DataType == typeof(decimal) || col.DataType == typeof(int))
					lbl.HorizontalAlignment = HorizontalAlignment.Right;

				lbl.Text = col.Header;
				// The header style is looked up in the grid's resources, but the background brush
				// is looked up through the owning control.
				Style stl = grid.Resources["GridHeaderBorderStyle"] as Style;
				SolidColorBrush brh = _source.FindResource("GeneralAltBackground") as SolidColorBrush;
				bdr.Style = stl;
				bdr.Background = brh;
				bdr.Child = lbl;
				bdr.BorderThickness = new Thickness(0, 0, 1, 0);
			}

			public override void CreateCellContent(C1FlexGrid grid, Border bdr, CellRange range)
			{
				Row row = grid.Rows[range.Row];
				Column col = grid.Columns[range.Column];
				GroupRow groupRow = row as GroupRow;
				// Group rows fall through to the base factory. Data cells of types other than the
				// five handled here get the border style but no child.
				if (groupRow == null)
				{
					Style stl = grid.Resources["GridBorderStyle"] as Style;
					bdr.Style = stl;
					if (col.DataType == typeof(string))
					{
						TextBlock lbl = new TextBlock();
						lbl.VerticalAlignment = VerticalAlignment.Top;
						lbl.IsHitTestVisible = false;
						if (grid[row.Index, col] != null)
							lbl.Text = (string)grid[row.Index, col];
						bdr.Child = lbl;
					}
					else if (col.DataType == typeof(DateTime) || col.DataType == typeof(DateTime?))
					{
						TextBlock lbl = new TextBlock();
						lbl.VerticalAlignment = VerticalAlignment.Top;
						object xdt = grid[row.Index, col];
						if (xdt != null)
							lbl.Text = ((DateTime)xdt).ToString(col.Format);
						bdr.Child = lbl;
					}
					else if (col.DataType == typeof(bool))
					{
						CheckBox cb = new CheckBox();
						cb.VerticalAlignment = VerticalAlignment.Top;
						cb.HorizontalAlignment = HorizontalAlignment.Center;
						cb.IsHitTestVisible = false;
						cb.IsChecked = (bool)grid[row.Index, col.Index];
						bdr.Child = cb;
					}
					else if (col.DataType == typeof(decimal))
					{
						TextBlock lbl = new TextBlock();
						lbl.VerticalAlignment = VerticalAlignment.Top;
						lbl.HorizontalAlignment = HorizontalAlignment.Right;
						if (grid[row.Index, col] != null)
							lbl.Text = ((decimal)grid[row.Index, col]).ToString(col.Format);
						bdr.Child = lbl;
					}
					else if (col.DataType == typeof(int))
					{
						TextBlock lbl = new TextBlock();
						lbl.VerticalAlignment = VerticalAlignment.Top;
						lbl.HorizontalAlignment = HorizontalAlignment.Left;
						object xint = grid[row.Index, col];
						if (xint != null)
							lbl.Text = ((int)xint).ToString();
						bdr.Child = lbl;
					}
				}
				else
				{
					base.CreateCellContent(grid, bdr, range);
				}

			}
		}

		private void RightClickOptionsPopup_Closed(object sender, EventArgs e)
		{
			// Each link in the chain is checked, so closing the popup before a view model or a
			// recent page exists does nothing.
			if (ViewModel != null && ViewModel.RecentNavigatePage != null && ViewModel.RecentNavigatePage.IsSelectedActivitiesPopupOpen)
				ViewModel.RecentNavigatePage.IsSelectedActivitiesPopupOpen = false;
		}

		private void MyFlexGrid_SortingColumn(object sender, CellRangeEventArgs e)
		{
			// Any grouping is removed from the view model before the column is sorted.
			ViewModel.RemoveGroups();
		}

		private void MyFlexGrid_MouseRightButtonUp(object sender, MouseButtonEventArgs e)
		{
			int ix = MyFlexGrid.SelectedIndex;
			// Selects the cell under the pointer first, so the context command acts on the row
			// that was right-clicked rather than the earlier selection.
			HitTestInfo ht = MyFlexGrid.HitTest(Mouse.GetPosition(MyFlexGrid));
			MyFlexGrid.Select(ht.Row, ht.Column);
			ViewModel.ContextCommand.Execute(null);
		}
	}
}
