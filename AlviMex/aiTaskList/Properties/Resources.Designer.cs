namespace AlviMex.Properties
{
    using System;

    /// <summary>
    /// Strongly-typed access to the images in Resources.resx.
    /// </summary>
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Resources()
        {
        }

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                {
                    resourceMan = new global::System.Resources.ResourceManager("AlviMex.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        internal static global::System.Globalization.CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        internal static global::System.Drawing.Bitmap arrowdown
        {
            get { return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("arrowdown", resourceCulture))); }
        }

        internal static global::System.Drawing.Bitmap arrowup
        {
            get { return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("arrowup", resourceCulture))); }
        }

        internal static global::System.Drawing.Bitmap redcross
        {
            get { return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("redcross", resourceCulture))); }
        }
    }
}
