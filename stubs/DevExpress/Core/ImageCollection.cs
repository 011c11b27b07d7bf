// Stand-in for DevExpress (not available here): DevExpress.Utils.ImageCollection / Images / ImageInfo, mapped onto WinForms (a keyed list of images, convertible to an ImageList).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.Serialization;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    /// <summary>One image of a collection with its key.</summary>
    public class ImageInfo
    {
        public ImageInfo() { }
        public ImageInfo(string name, Image image) { Name = name; Image = image; }
        public string Name { get; set; }
        public Image Image { get; set; }
    }

    /// <summary>The images of an ImageCollection as resources hold them (a serialisable list of images).</summary>
    [Serializable]
    public class ImageCollectionStreamer : ISerializable
    {
        private readonly List<Image> _images = new List<Image>();
        public ImageCollectionStreamer() { }
        public ImageCollectionStreamer(ImageCollection collection)
        {
            if (collection != null) foreach (ImageInfo i in collection.Images.InnerImages) _images.Add(i.Image);
        }
        protected ImageCollectionStreamer(SerializationInfo info, StreamingContext context)
        {
            int n = info.GetInt32("Count");
            for (int i = 0; i < n; i++) _images.Add((Image)info.GetValue("Image" + i, typeof(Image)));
        }
        public IList<Image> Images { get { return _images; } }
        public void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            info.AddValue("Count", _images.Count);
            for (int i = 0; i < _images.Count; i++) info.AddValue("Image" + i, _images[i], typeof(Image));
        }
    }

    /// <summary>The keyed image list of an ImageCollection.</summary>
    public class Images : IEnumerable
    {
        private readonly ImageCollection _owner;
        private int _updateCount;
        private readonly List<ImageInfo> _inner = new List<ImageInfo>();

        public Images(ImageCollection owner) : this(owner, true) { }
        public Images(ImageCollection owner, bool allowModifyImages) { _owner = owner; AllowModifyImages = allowModifyImages; }

        public ImageCollection Owner { get { return _owner; } }
        public bool AllowModifyImages { get; private set; }
        protected internal List<ImageInfo> InnerImages { get { return _inner; } }
        public List<string> Keys { get { var k = new List<string>(); foreach (var i in _inner) k.Add(i.Name ?? string.Empty); return k; } }
        public int Count { get { return _inner.Count; } }

        public Image this[int index]
        {
            get { return index >= 0 && index < _inner.Count ? _inner[index].Image : null; }
            set { if (index >= 0 && index < _inner.Count) { _inner[index].Image = value; Changed(); } }
        }
        public Image this[string key]
        {
            get { int i = IndexOfKey(key); return i < 0 ? null : _inner[i].Image; }
        }

        public void BeginUpdate() { _updateCount++; }
        public void EndUpdate() { if (_updateCount > 0) _updateCount--; Changed(); }
        protected void Changed() { if (_updateCount == 0 && _owner != null) _owner.RaiseChanged(); }

        public int Add(Image image) { return Add(image, string.Empty); }
        public int Add(Image image, string key) { _inner.Add(new ImageInfo(key, image)); OnInsertComplete(_inner.Count - 1, image); return _inner.Count - 1; }
        public int Add(string key, Image image) { return Add(image, key); }
        public void AddRange(Image[] images) { foreach (var i in images) Add(i); }

        public virtual int Insert(string assemblyName, string name, string path, int index)
        {
            Image img = null;
            try { if (!string.IsNullOrEmpty(path) && System.IO.File.Exists(path)) img = Image.FromFile(path); } catch (Exception) { }
            if (img == null) return -1;
            return Insert(img, name, index);
        }
        public int Insert(Image image, string key, int index)
        {
            if (index < 0 || index > _inner.Count) index = _inner.Count;
            _inner.Insert(index, new ImageInfo(key, image));
            OnInsertComplete(index, image);
            return index;
        }
        public void Insert(int index, ImageInfo info) { _inner.Insert(index, info); Changed(); }

        protected virtual void OnInsertComplete(int index, object value) { Changed(); }

        public int IndexOf(Image image) { if (image == null) return -1; for (int i = 0; i < _inner.Count; i++) if (ReferenceEquals(_inner[i].Image, image)) return i; return -1; }
        public int IndexOfKey(string key) { if (key == null) return -1; for (int i = 0; i < _inner.Count; i++) if (string.Equals(_inner[i].Name, key, StringComparison.OrdinalIgnoreCase)) return i; return -1; }
        public bool ContainsKey(string key) { return IndexOfKey(key) >= 0; }
        public void Remove(Image image)
        {
            for (int i = _inner.Count - 1; i >= 0; i--) if (ReferenceEquals(_inner[i].Image, image)) { _inner.RemoveAt(i); if (image != null) break; }
            Changed();
        }
        public void RemoveAt(int index) { _inner.RemoveAt(index); Changed(); }
        public void RemoveByKey(string key) { int i = IndexOfKey(key); if (i >= 0) RemoveAt(i); }
        public void Clear() { _inner.Clear(); Changed(); }

        /// <summary>Names image <paramref name="index"/>. Images the resources did not supply are blank placeholders of the collection's size.</summary>
        public void SetKeyName(int index, string name)
        {
            while (_inner.Count <= index)
            {
                Size s = _owner != null ? _owner.ImageSize : new Size(16, 16);
                _inner.Add(new ImageInfo(string.Empty, new Bitmap(Math.Max(1, s.Width), Math.Max(1, s.Height))));
            }
            _inner[index].Name = name;
            Changed();
        }

        public IEnumerator GetEnumerator() { foreach (var i in _inner) yield return i.Image; }
    }

    /// <summary>A component holding a keyed list of images (stands where an ImageList stands).</summary>
    [ToolboxItem(true)]
    public class ImageCollection : Component, ISupportInitialize
    {
        private Images _images;
        private Size _imageSize = new Size(16, 16);
        private ImageList _imageList;
        private bool _imageListDirty = true;

        public ImageCollection() { _images = CreateImages(true, false) ?? new Images(this); }
        public ImageCollection(IContainer container) : this() { container?.Add(this); }
        public ImageCollection(bool allowModifyImages) { _images = CreateImages(allowModifyImages, false) ?? new Images(this, allowModifyImages); }

        protected virtual Images CreateImages(bool allowModifyImages, bool forceMakeBitmapTransparent) { return new Images(this, allowModifyImages); }

        public event EventHandler Changed;
        internal void RaiseChanged() { _imageListDirty = true; Changed?.Invoke(this, EventArgs.Empty); }

        public Images Images { get { return _images; } }
        public Size ImageSize { get { return _imageSize; } set { _imageSize = value; RaiseChanged(); } }
        public DefaultBoolean IsDpiAware { get; set; }
        public Color TransparentColor { get; set; }
        public object Tag { get; set; }

        private readonly List<string> _assemblies = new List<string>();
        public void RegisterAssemblies(string[] assemblyNames) { if (assemblyNames != null) _assemblies.AddRange(assemblyNames); }

        public ImageCollectionStreamer ImageStream
        {
            get { return new ImageCollectionStreamer(this); }
            set
            {
                if (value == null) return;
                _images.BeginUpdate();
                _images.InnerImages.Clear();
                foreach (var img in value.Images) _images.InnerImages.Add(new ImageInfo(string.Empty, img));
                _images.EndUpdate();
            }
        }

        public void AddImage(Image image) { _images.Add(image); }
        public void AddImage(Image image, string name) { _images.Add(image, name); }
        public void InsertImage(Image image, string name, int index) { _images.Insert(image, name, index); }
        public void InsertImage(int asmId, string name, string path, int index)
        {
            string asm = asmId >= 0 && asmId < _assemblies.Count ? _assemblies[asmId] : null;
            _images.Insert(asm, name, path, index);
        }
        public void Clear() { _images.Clear(); }

        public void BeginInit() { _images.BeginUpdate(); }
        public void EndInit() { _images.EndUpdate(); }

        /// <summary>A WinForms ImageList with the same images and keys, kept in step.</summary>
        public ImageList ToImageList()
        {
            if (_imageList == null) _imageList = new ImageList { ColorDepth = ColorDepth.Depth32Bit };
            if (_imageListDirty)
            {
                _imageListDirty = false;
                _imageList.Images.Clear();
                _imageList.ImageSize = new Size(Math.Max(1, Math.Min(256, _imageSize.Width)), Math.Max(1, Math.Min(256, _imageSize.Height)));
                foreach (ImageInfo i in _images.InnerImages)
                {
                    Image img = i.Image ?? new Bitmap(_imageList.ImageSize.Width, _imageList.ImageSize.Height);
                    _imageList.Images.Add(i.Name ?? string.Empty, img);
                }
            }
            return _imageList;
        }

        /// <summary>Image <paramref name="index"/> of an image list given as ImageCollection, ImageList or Images.</summary>
        public static Image GetImageListImage(object images, int index)
        {
            if (index < 0 || images == null) return null;
            var ic = images as ImageCollection;
            if (ic != null) return ic.Images[index];
            var il = images as ImageList;
            if (il != null) return index < il.Images.Count ? il.Images[index] : null;
            var im = images as Images;
            if (im != null) return im[index];
            return null;
        }

        /// <summary>A WinForms ImageList for an image list given as ImageCollection or ImageList.</summary>
        public static ImageList AsImageList(object images)
        {
            var ic = images as ImageCollection;
            if (ic != null) return ic.ToImageList();
            return images as ImageList;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && _imageList != null) { _imageList.Dispose(); _imageList = null; }
            base.Dispose(disposing);
        }
    }

    /// <summary>An image loaded by name from an image assembly (see ImageCollectionImageCache).</summary>
    public class SolutionImageInfo : ImageInfo
    {
        public SolutionImageInfo(string name, Image image, string assemblyName, string fullPath) : base(name, image)
        {
            AssemblyName = assemblyName;
            FullPath = fullPath;
        }
        public string AssemblyName { get; private set; }
        public string FullPath { get; private set; }
    }

    /// <summary>Loads images from the embedded resources of an image assembly, once each; null when the assembly or the resource is missing.</summary>
    public class ImageCollectionImageCache
    {
        public static readonly ImageCollectionImageCache Cache = new ImageCollectionImageCache();
        private readonly Dictionary<string, Image> _images = new Dictionary<string, Image>();

        public Image GetImage(string assemblyName, string fullPath, bool copy)
        {
            Image image;
            lock (_images)
            {
                if (!_images.TryGetValue(fullPath, out image))
                {
                    try
                    {
                        var asm = System.Reflection.Assembly.Load(assemblyName);
                        using (var stream = asm.GetManifestResourceStream(fullPath) ?? asm.GetManifestResourceStream(fullPath + ".png"))
                            image = stream == null ? null : new Bitmap(stream);
                    }
                    catch (System.IO.IOException) { image = null; }
                    catch (BadImageFormatException) { image = null; }
                    _images[fullPath] = image;
                }
            }
            return image != null && copy ? (Image)image.Clone() : image;
        }
    }
}
