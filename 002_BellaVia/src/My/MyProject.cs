namespace BellaVia.My
{
    /// <summary>
    /// The default form instances of Visual Basic's My.Forms that the code reads: one instance,
    /// made again once it has been disposed.
    /// </summary>
    internal static class MyProject
    {
        internal static class Forms
        {
            private static BellaVia.Settings m_Settings;

            public static BellaVia.Settings Settings
            {
                get
                {
                    if (m_Settings == null || m_Settings.IsDisposed)
                        m_Settings = new BellaVia.Settings();
                    return m_Settings;
                }
            }
        }
    }
}
