// Small working replacement for Simplicode.Imaging on System.Drawing: an image processor that applies its filters
// (resizing) and writes JPEG (with a quality) or BMP.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Simplicode.Imaging.Filters;

namespace Simplicode.Imaging
{
    public enum OutputFormat { Jpeg, Bmp }

    /// <summary>Constrain: shrink to fit inside the box, never enlarge. Fit: scale to fit inside the box.
    /// Pad: scale to fit and fill the rest of the box with white.</summary>
    public enum ResizeMethod { Constrain, Fit, Pad }

    public enum AnchorLocation { Center, Middle = Center }

    public interface IImageFilter
    {
        Image Apply(Image image, AnchorLocation anchor);
    }

    public class ImageProcessor : IDisposable
    {
        public OutputFormat OutputFormat { get; set; } = OutputFormat.Jpeg;
        public long JpegCompression { get; set; } = 80;
        public AnchorLocation Anchor { get; set; } = AnchorLocation.Center;
        public List<IImageFilter> Filters { get; } = new List<IImageFilter>();

        public void ProcessImage(Stream input, Stream output)
        {
            Image image = Image.FromStream(input);
            try
            {
                foreach (var filter in Filters)
                {
                    var next = filter.Apply(image, Anchor);
                    if (!ReferenceEquals(next, image))
                    {
                        image.Dispose();
                        image = next;
                    }
                }
                if (OutputFormat == OutputFormat.Bmp)
                {
                    image.Save(output, ImageFormat.Bmp);
                }
                else
                {
                    var codec = ImageCodecInfo.GetImageEncoders().First(c => c.FormatID == ImageFormat.Jpeg.Guid);
                    using (var parameters = new EncoderParameters(1))
                    {
                        parameters.Param[0] = new EncoderParameter(Encoder.Quality, JpegCompression);
                        image.Save(output, codec, parameters);
                    }
                }
            }
            finally
            {
                image.Dispose();
            }
        }

        public static void ResizeImage(string source, string destination, int width, int height, ResizeMethod method, AnchorLocation anchor, long quality, OutputFormat format = OutputFormat.Jpeg)
        {
            using (var processor = new ImageProcessor { OutputFormat = format, JpegCompression = quality, Anchor = anchor })
            using (var input = File.OpenRead(source))
            using (var output = File.Create(destination))
            {
                processor.Filters.Add(new ResizeFilter(width, height, method));
                processor.ProcessImage(input, output);
            }
        }

        public void Dispose()
        {
            Filters.Clear();
        }
    }
}

namespace Simplicode.Imaging.Filters
{
    public class ResizeFilter : IImageFilter
    {
        private readonly int _width;
        private readonly int _height;
        private readonly ResizeMethod _method;

        public ResizeFilter(int width, int height, ResizeMethod method)
        {
            _width = width;
            _height = height;
            _method = method;
        }

        public Image Apply(Image image, AnchorLocation anchor)
        {
            var scale = Math.Min((double)_width / image.Width, (double)_height / image.Height);
            if (_method == ResizeMethod.Constrain && scale >= 1)
                return image;
            var w = Math.Max(1, (int)Math.Round(image.Width * scale));
            var h = Math.Max(1, (int)Math.Round(image.Height * scale));
            var canvas = _method == ResizeMethod.Pad ? new Size(_width, _height) : new Size(w, h);
            var result = new Bitmap(canvas.Width, canvas.Height);
            using (var g = Graphics.FromImage(result))
            {
                g.Clear(Color.White);
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                // Both anchors place the picture in the middle of the box.
                g.DrawImage(image, (canvas.Width - w) / 2, (canvas.Height - h) / 2, w, h);
            }
            return result;
        }
    }
}
