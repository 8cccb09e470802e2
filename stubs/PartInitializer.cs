// Stand-in for Silverlight's PartInitializer (Silverlight's MEF; no registry serves it).
// It composes an object against one container whose catalog is the application's own
// assemblies in the program's folder, as Silverlight composes the assemblies of its package.
using System.ComponentModel.Composition.Hosting;
using System.IO;
using System.Linq;
using System.Reflection;

namespace System.ComponentModel.Composition
{
    public static class PartInitializer
    {
        private static readonly Lazy<CompositionContainer> _container = new Lazy<CompositionContainer>(CreateContainer);

        /// <summary>
        /// Fills the object's imports from the application's parts; the container, and so its
        /// shared parts, is the same for every call.
        /// </summary>
        public static void SatisfyImports(object attributedPart)
        {
            _container.Value.SatisfyImportsOnce(attributedPart);
        }

        private static CompositionContainer CreateContainer()
        {
            var catalog = new AggregateCatalog();
            foreach (var file in Directory.GetFiles(AppContext.BaseDirectory, "*.dll"))
            {
                var assembly = TryLoad(file);
                // The application's own assemblies are those built on MEF; a host's or test
                // runner's assemblies in the same folder are left out.
                if (assembly != null && assembly.GetReferencedAssemblies().Any(a => a.Name == typeof(ExportAttribute).Assembly.GetName().Name))
                {
                    catalog.Catalogs.Add(new AssemblyCatalog(assembly));
                }
            }
            return new CompositionContainer(catalog, CompositionOptions.IsThreadSafe);
        }

        private static Assembly TryLoad(string file)
        {
            try
            {
                return Assembly.LoadFrom(file);
            }
            catch (BadImageFormatException)
            {
                return null;
            }
            catch (FileLoadException)
            {
                return null;
            }
        }
    }
}
