/*
 * Sets up a list window for an array of objects, taking its title, icon, definition and header
 * from a TypeDisplay. The header shows the item count. The touch-screen extension is enabled
 * unless the touch-screen service returns a right whose Value is false.
 */
using Torvozo.Internationalization;
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;

namespace Torvozo.Application
{
    public class ListWindowManager : Torvozo.PresentationLayer.ListWindowManager
    {
        #region Attributes
        private object[] _objectItems;
        #endregion

        public ListWindowManager()
            : this(new TypeDisplay(), null)
        {

        }

        public ListWindowManager(TypeDisplay typeDisplay, object[] items)
        {
            _objectItems = items;

            this.TitleIcon = typeDisplay.Icon;
            this.TitleText = typeDisplay.SingularText;

            // For example, with three items the header is the plural text, the colon text, a space
            // and "3". Null items give "0".
            this.ControlHeader = typeDisplay.PluralText + LocalizedText.Colon + " "
                + ((_objectItems != null)? _objectItems.Length.ToString() : "0");
            this.DefinitionImage = typeDisplay.Image;
            this.DefinitionText = typeDisplay.GlossaryDefinition;

            Torvozo.Services.ValidationView touchScreenRight = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
            // A null right enables the extension, and otherwise its Value decides. The cast to
            // object makes the null test a reference comparison.
            this.UseTouchScreenExtension = (object)touchScreenRight == null || touchScreenRight.Value;
        }

        #region Eigenschaften

        public override object[] Objects
        {
            // Returns the constructor's array as given, which is null after the parameterless
            // constructor.
            get { return _objectItems; }
        }
        #endregion
    }
}
