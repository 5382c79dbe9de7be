namespace PelvoTro.Report5ElementC.Entitys.My
{
    /// <summary>
    /// The My root that VB generates for its own projects; this C# library holds it by hand.
    /// </summary>
    internal static class MyProject
    {
        private static readonly MyComputer _Computer = new MyComputer();

        internal static MyComputer Computer
        {
            get { return _Computer; }
        }
    }
}
