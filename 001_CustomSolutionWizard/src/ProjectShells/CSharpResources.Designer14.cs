namespace CSharpShell.Properties
{
    // Generated from CSharpResources.resx, which holds no resources.
    internal class Resources
    {
        static System.Resources.ResourceManager resourceMan;

        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new System.Resources.ResourceManager("CSharpShell.Properties.CSharpResources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }
    }
}
