namespace Benchmark.Infrastructure.Data.MainModule.Resources {
    using System;

    /// <summary>
    /// Strongly-typed access to the strings of Messages.resx.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class Messages {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Messages() {
        }

        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("Benchmark.Infrastructure.Data.MainModule.Resources.Messages", typeof(Messages).Assembly);
                }
                return resourceMan;
            }
        }

        public static global::System.Globalization.CultureInfo Culture {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        /// <summary>
        /// The unit of work of {0} is not a main module store context (IMainModuleUnitOfWork).
        /// </summary>
        public static string exception_InvalidStoreContext {
            get {
                return ResourceManager.GetString("exception_InvalidStoreContext", resourceCulture);
            }
        }
    }
}
