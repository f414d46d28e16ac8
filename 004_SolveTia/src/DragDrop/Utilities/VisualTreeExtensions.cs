/*
 * Extension methods that search the WPF visual tree through VisualTreeHelper. Ancestor searches
 * walk up parent links, and descendant searches enumerate children lazily, depth first.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Media;

namespace SolveTia.DragDrop.Utilities
{
    public static class VisualTreeExtensions
    {

        /// <summary>
        /// The search starts at d's parent, so d itself never counts as a match. It returns the
        /// nearest ancestor assignable to T, or null once the root is passed.
        /// </summary>
        public static T GetVisualAncestor<T>(this DependencyObject d)
            where T : class
        {
            DependencyObject current = VisualTreeHelper.GetParent(d);

            while (current != null)
            {
                T match = current as T;

                if (match != null)
                    return match;

                current = VisualTreeHelper.GetParent(current);
            }

            return default(T);
        }

        /// <summary>
        /// This matches only the exact runtime type, so ancestors of derived types are skipped.
        /// </summary>
        public static DependencyObject GetVisualAncestor(this DependencyObject d, System.Type type)
        {
            DependencyObject current = VisualTreeHelper.GetParent(d);

            while (current != null)
            {
                if (current.GetType() == type)
                    return current;

                current = VisualTreeHelper.GetParent(current);
            }

            return null;
        }

        public static T GetVisualDescendent<T>(this DependencyObject d)
            where T : DependencyObject
        {
            // The result is the first match in depth-first order, which may sit deep under an
            // earlier child rather than be the closest match.
            return d.GetVisualDescendents<T>().FirstOrDefault();
        }
        
        /// <summary>
        /// Each child is yielded before its own descendants, and children are visited in index
        /// order. Because the recursion is lazy, the tree is read only as far as the caller
        /// enumerates.
        /// </summary>
        public static IEnumerable<T> GetVisualDescendents<T>(this DependencyObject d)
            where T : DependencyObject
        {
            int childCount = VisualTreeHelper.GetChildrenCount(d);

            for (int n = 0; n < childCount; n++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(d, n);

                if (child is T)
                    yield return (T)child;

                foreach (T match in child.GetVisualDescendents<T>())
                    yield return match;
            }
        }
    }
}
