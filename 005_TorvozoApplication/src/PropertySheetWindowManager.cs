/*
 * Creates a window manager that copies its title and definition presentation from an optional
 * secondary window manager and sets touch-screen extension use from the touch-screen right.
 */
using Torvozo.PresentationLayer;
using Torvozo.Services;
using TorvoZo.Windows.Forms;

namespace Torvozo.Application
{
    public class PropertySheetWindowManager : Torvozo.PresentationLayer.PropertySheetWindowManager
    {
        public PropertySheetWindowManager(LoginView login, SecondaryWindowManager secondaryWindowManager)
        {
            if (secondaryWindowManager is not null)
            {
                TitleIcon = secondaryWindowManager.TitleIcon;
                TitleText = secondaryWindowManager.TitleText;
                DefinitionImage = secondaryWindowManager.DefinitionImage;
                DefinitionText = secondaryWindowManager.DefinitionText;
            }

            var rightUseTouchScreenExtension = TouchScreenServiceManager.MyInstance.GetTouchScreenRight();
            // A missing right enables the extension, so only an explicit false right turns it off.
            UseTouchScreenExtension = rightUseTouchScreenExtension is null || rightUseTouchScreenExtension.Value;
        }
    }
}
