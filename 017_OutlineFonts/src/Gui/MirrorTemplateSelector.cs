/*
 * Picks between two named resource templates for mirror options, depending on whether the item is
 * shown in a ComboBox's selection box or elsewhere, such as the drop-down list.
 */
using System.Windows;
using System.Windows.Controls;

namespace OutlineFonts.Gui
{
    public class MirrorTemplateSelector : DataTemplateSelector
    {
        public override DataTemplate SelectTemplate(object item, DependencyObject container)
        {
            ContentPresenter cp = (ContentPresenter)container;
            if (cp.TemplatedParent is ComboBox)
            {
                return (DataTemplate)(cp).FindResource("MirrorSelectionTemplate");
            }
            else
            {
                return (DataTemplate)(cp).FindResource("MirrorDropDownTemplate");
            }
        }
    }
}
