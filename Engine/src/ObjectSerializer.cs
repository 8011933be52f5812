/*
 * Moves ad templates in and out of zip ad packs and uploads packs through a file-transfer client.
 * PackAds writes each template as indented JSON under a GUID name plus one .jpg entry per image id
 * fetched from the database; ImportPack reads those entries back, saving images first and then
 * adding templates to the database while reporting progress. The overloads without a progress
 * argument pass null, so reporting is skipped. Both run their work on a thread-pool task and
 * return true once it completes without throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using PluginFrameWork.Ads;
using System.IO;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Engine.Database;
using ErrorReport;
using FileTransfer;
using ICSharpCode.SharpZipLib.Core;
using ICSharpCode.SharpZipLib.Zip;
using Newtonsoft.Json;

namespace Engine
{
    /// <summary>
    /// Progress payload: the title of the template being handled and its 1-based position out of
    /// the total.
    /// </summary>
    public class AdImportExportCallback
    {
        public int Current { get; set; }
        public int Total { get; set; }
        public string Name { get; set; }
    }

    public class ObjectSerializer
    {
        /// <summary>
        /// Passes the stream straight to the client's upload under the name adpack.zip; the stream
        /// is not disposed here.
        /// </summary>
        public static void UploadStuff(Stream file)
        {
            var client = new FileTransferLibraryClient("");

            client.UploadAdPack("", "", "", "adpack.zip", "4.5.1", file);
        }
        
        public static async Task<bool> PackAds(List<Template> templates, string filename, CancellationToken cancel)
        {
            return await PackAds(templates, filename, null, cancel);
        }
        
        public static async Task<bool> PackAds(List<Template> templates, string filename, IProgress<AdImportExportCallback> callback, CancellationToken cancel)
        {
            // The token only cancels the task if it fires before the task starts; the loop inside
            // never checks it.
            await Task.Run(() =>
            {
                var index = 0;

                // File.Create replaces any existing file at this path.
                using (var bufferedfilestream = File.Create(filename))
                {
                    using (var zip = new ZipOutputStream(bufferedfilestream))
                    {
                        foreach (var template in templates)
                        {
                            index++;
                            callback?.Report(new AdImportExportCallback
                            {
                                Name = template.Title,
                                Current = index,
                                Total = templates.Count
                            });

                            // Leaves closing the file to the outer using block; disposing the zip
                            // stream still writes the archive's central directory first.
                            zip.IsStreamOwner = false;

                            var json = JsonConvert.SerializeObject(template, Formatting.Indented);
                            var buffer = new MemoryStream(Encoding.UTF8.GetBytes(json));
                            // The dashless GUID names the template entry and prefixes each of its
                            // image entries, e.g. "<guid>-17.jpg", so a pack keeps a template's
                            // images grouped by name.
                            var name = Guid.NewGuid().ToString().Replace("-", "");

                            zip.PutNextEntry(new ZipEntry(name + ".template"));
                            StreamUtils.Copy(buffer, zip, new byte[4096]);
                            buffer.Dispose();

                            // For each ad get the image(s) and write them to the zip
                            foreach (var image in template.Images)
                            {
                                // Each id in Template.Images is fetched from the database and
                                // written as-is under a .jpg name.
                                var img = DatabaseController.GetImage(image);
                                var imgname = name + "-" + image + ".jpg";

                                var msimg = new MemoryStream(img);

                                zip.PutNextEntry(new ZipEntry(imgname));
                                StreamUtils.Copy(msimg, zip, new byte[4096]);
                                msimg.Dispose();
                            }
                        }
                    }
                }
            }, cancel);

            return true;
        }

        public static async Task<bool> ImportPack(string filename, CancellationToken cancel)
        {
            return await ImportPack(filename, null, cancel);
        }
        
        public static async Task<bool> ImportPack(string filename, IProgress<AdImportExportCallback> callback, CancellationToken cancel)
        {
            await Task.Run(() =>
            {
                var templates = new List<Template>();

                using (var filestream = File.OpenRead(filename))
                using (var zip = new ZipFile(filestream))
                {
                    var total = 0;
                    var index = 0;

                    // First pass only counts entries whose names contain ".template", so progress
                    // can show a total before any template is read.
                    foreach (var entry in zip)
                    {
                        if (((ZipEntry) entry).Name.Contains(".template"))
                            total++;
                    }

                    foreach (ZipEntry entry in zip)
                    {
                        // Directory entries are skipped; files matching neither ".template" nor
                        // ".jpg" are opened but ignored, and a name containing both is read as a
                        // template because that test comes first.
                        if (entry.IsFile)
                        {
                            var name = entry.Name;
                            
                            using (var stream = zip.GetInputStream(entry))
                            {
                                if (name.Contains(".template"))
                                {
                                    var reader = new StreamReader(stream);
                                    // Templates are only collected here; they reach the database
                                    // after every entry is read, so all images are saved before
                                    // any template is added.
                                    templates.Add(JsonConvert.DeserializeObject<Template>(reader.ReadToEnd()));
                                }
                                else if (name.Contains(".jpg"))
                                {
                                    var reader = new BinaryReader(stream);
                                    // Reads the number of bytes recorded in the entry header; only
                                    // the bytes go to SaveImage, not the id carried in the entry
                                    // name.
                                    var data = reader.ReadBytes((int)entry.Size);
                                    DatabaseController.SaveImage(data);
                                }
                            }
                        }
                    }

                    // Add all the templates to the database.
                    foreach (var template in templates)
                    {
                        // A failure while reporting or adding one template is swallowed and the
                        // loop carries on with the next template.
                        try
                        {
                            index++;
                            callback?.Report(new AdImportExportCallback
                            {
                                Name = template.Title,
                                Current = index,
                                Total = total
                            });
                            
                            Task.Delay(10).Wait();
                            DatabaseController.AddTemplate(template);
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
            }, cancel);

            return true;
        }

        /// <summary>
        /// Opens the pack file, wraps it so reads raise byte-count events, and uploads it under the
        /// name adpack.rar together with the description and the stored license's name and key; a
        /// missing license makes the property access throw.
        /// </summary>
        public static void UploadAdPack(string filename, string description)
        {
            var client = new FileTransferLibraryClient("NetTcpBinding_IFileTransferLibrary");
            
            var stream = new ProgressStream(new FileStream(filename, FileMode.Open));
            stream.BytesRead += pStream_BytesRead;

            var license = DatabaseController.GetLicenseFromDatabase();
                    
            client.UploadAdPack(description, license.Terms.Name, license.Terms.Key.ToString(), "adpack.rar", "", stream);
            stream.Dispose();
        }

        /// <summary>
        /// Receives upload progress events and takes no action on them.
        /// </summary>
        static void pStream_BytesRead(object sender, ProgressStreamReportEventArgs args)
        {
        }
    }
}
