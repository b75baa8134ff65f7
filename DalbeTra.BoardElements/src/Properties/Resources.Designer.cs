namespace DalbeTra.BoardElements.Properties {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc. (blank placeholder images, HTML templates)
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Resources() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("DalbeTra.BoardElements.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static global::System.Drawing.Bitmap Circle_Add_Gray {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Circle_Add_Gray", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Circle_Add_Teal {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Circle_Add_Teal", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Close_Error {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Close_Error", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Close_Error_Hover {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Close_Error_Hover", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Delete {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Delete", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Down {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Down", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Edit {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Edit", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Find {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Find", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap ImageCrop {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("ImageCrop", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Information {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Information", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Left {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Left", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Left_Hover {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Left_Hover", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Refresh {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Refresh", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Right {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Right", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Right_Hover {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Right_Hover", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Swap_Vertical {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Swap_Vertical", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Up {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Up", resourceCulture)));
            }
        }

        internal static string HtmlTemplate_Default {
            get {
                return ResourceManager.GetString("HtmlTemplate_Default", resourceCulture);
            }
        }

        internal static string HtmlTemplate_Information {
            get {
                return ResourceManager.GetString("HtmlTemplate_Information", resourceCulture);
            }
        }

        internal static string HtmlTemplate_Warning {
            get {
                return ResourceManager.GetString("HtmlTemplate_Warning", resourceCulture);
            }
        }

        internal static string HtmlTemplate_InjectionTemplate {
            get {
                return ResourceManager.GetString("HtmlTemplate_InjectionTemplate", resourceCulture);
            }
        }

        internal static string HtmlTemplate_InjectionWireframe {
            get {
                return ResourceManager.GetString("HtmlTemplate_InjectionWireframe", resourceCulture);
            }
        }
    }
}
