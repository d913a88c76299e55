// Stands in for the Torvozo photo add-on (Torvozo.AddOnCGL): the photo window and its control, taking pictures from the webcam stand-in.
using System.Drawing;
using System.Windows.Forms;
using TorvoZo.Windows.Forms;

namespace Torvozo.AddOnCGL
{
    public class PhotoWindowManager : SecondaryWindowManager
    {
        public PhotoWindowManager()
        {
            TitleText = "Photo";
        }
    }

    /// <summary>
    /// Shows the photo; Take replaces it with a camera picture, Delete clears it.
    /// </summary>
    public class ControlPhoto : UserControl
    {
        private readonly PictureBox _picture = new PictureBox { Dock = DockStyle.Fill, SizeMode = PictureBoxSizeMode.Zoom, BorderStyle = BorderStyle.FixedSingle };
        private Image _photo;

        public ControlPhoto(Image photo)
        {
            Size = new Size(320, 280);
            FlowLayoutPanel buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 34 };
            Button take = new Button { Text = "Take" };
            take.Click += (sender, e) => TakePhoto();
            Button delete = new Button { Text = "Delete" };
            delete.Click += (sender, e) => Photo = null;
            buttons.Controls.AddRange(new Control[] { take, delete });
            Controls.Add(_picture);
            Controls.Add(buttons);
            Photo = photo;
        }

        /// <summary>
        /// The photo shown; null when there is none.
        /// </summary>
        public Image Photo
        {
            get => _photo;
            set
            {
                _photo = value;
                _picture.Image = value;
            }
        }

        private void TakePhoto()
        {
            using (PictureBox camera = new PictureBox { Size = new Size(640, 480) })
            {
                Torvozo.WebCam.DShowDevice.GetAllDevices()[0].CreateWebCam(camera).StartPreview();
                Photo = new Bitmap(camera.Image);
                camera.Image.Dispose();
            }
        }
    }
}
