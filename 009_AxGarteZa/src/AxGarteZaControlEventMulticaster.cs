namespace AxGarteZa
{
    /// <summary>
    /// AxGarteZaControlEventMulticaster implements an alternate realization 
    /// of the event class GarteZaControlEventMulticaster
    /// </summary>
    public class AxGarteZaControlEventMulticaster
    {
        // Fields
        private AxGarteZaControl parent;

        // Constructor
        public AxGarteZaControlEventMulticaster(AxGarteZaControl parent)
        {
            // The parent is kept so that any event handlers added to this class can forward events
            // to the hosting control.
            this.parent = parent;
        }
    }
}
