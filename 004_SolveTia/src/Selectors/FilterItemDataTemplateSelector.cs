/*
 * Picks the data template for a report filter row by looking up a named resource from the
 * container, chosen by the filter model's data type and, for integers and strings, also by field
 * type, range flag and selection count. It returns null when the item is not a filter model, the
 * container is not a FrameworkElement, or the data type has no case.
 */
using System.Windows;
using System.Windows.Controls;

using SolveTia.Models;

namespace SolveTia.Selectors
{
    public class FilterItemDataTemplateSelector : DataTemplateSelector
    {
        public override DataTemplate SelectTemplate(object item, DependencyObject container)
        {
            FrameworkElement element = container as FrameworkElement;

            if (element != null && item != null && item is ReportViewFilterModel)
            {
                ReportViewFilterModel filterItem = item as ReportViewFilterModel;

                switch (filterItem.DataType)
                {
                    case ReportViewFilterModel.DataTypeEnum.Boolean:
                        // FindResource searches upward from the element and throws if the key is
                        // missing; the as-cast gives null if the resource is not a DataTemplate.
                        return element.FindResource("Filter_Boolean") as DataTemplate;

                    case ReportViewFilterModel.DataTypeEnum.Date:
                        return element.FindResource("Filter_Date") as DataTemplate;

                    case ReportViewFilterModel.DataTypeEnum.Decimal:
                        return element.FindResource("Filter_Decimal") as DataTemplate;

                    case ReportViewFilterModel.DataTypeEnum.Integer:

                        // Integer fields whose field type is boolean share the boolean template
                        // instead of the integer one.
                        if (filterItem.FieldType == ReportViewFilterModel.FieldTypeEnum.TypeBoolean)
                        {
                            return element.FindResource("Filter_Boolean") as DataTemplate;
                        }

                        return element.FindResource("Filter_Integer") as DataTemplate;

                    case ReportViewFilterModel.DataTypeEnum.String:

                        // The period check comes first, so a period field gets Filter_Period even
                        // if it is a range or has selections.
                        if (filterItem.FieldType == ReportViewFilterModel.FieldTypeEnum.TypePeriod)
                        {
                            return element.FindResource("Filter_Period") as DataTemplate;
                        }

                        // Both branches split on selections: an empty list gives a free-text
                        // template, any entries give a selection template.
                        if (filterItem.IsRange)
                        {
                            if (filterItem.Selections.Count == 0)
                            {
                                return element.FindResource("Filter_String") as DataTemplate;
                            }

                            return element.FindResource("Filter_Selections") as DataTemplate;
                        }

                        if (filterItem.Selections.Count == 0)
                        {
                            return element.FindResource("Filter_String_No_Range") as DataTemplate;
                        }

                        return element.FindResource("Filter_Selections_No_Range") as DataTemplate;
                }
            }

            return null;
        }
    }
}
