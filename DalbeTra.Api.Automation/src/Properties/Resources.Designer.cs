namespace DalbeTra.Api.Automation.Properties {
    /// <summary>
    ///   A strongly-typed resource class, for looking up localized strings, etc. (blank placeholder images)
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
                    resourceMan = new global::System.Resources.ResourceManager("DalbeTra.Api.Automation.Properties.Resources", typeof(Resources).Assembly);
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

        internal static global::System.Drawing.Bitmap Down {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Down", resourceCulture)));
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

        internal static global::System.Drawing.Bitmap Tree_Board {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Board", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Bookmark {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Bookmark", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_ColorFilter {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_ColorFilter", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Folder {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Folder", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Layout {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Layout", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Project {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Project", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Source {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Source", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_Transfer {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_Transfer", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Tree_View {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Tree_View", resourceCulture)));
            }
        }

        internal static global::System.Drawing.Bitmap Up {
            get {
                return ((global::System.Drawing.Bitmap)(ResourceManager.GetObject("Up", resourceCulture)));
            }
        }
    }
}
