/*
 * Holds an Axkonverter passed at construction, with the 1591 warning for missing XML doc comments
 * suppressed around it.
 */
#pragma warning disable 1591

namespace AxlorvaDex {
    
    
    /// <summary>
    /// ClassInterfaceType.None stops COM interop from generating a class interface for this type.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxkonverterEventMulticaster : lorvaDex.__konverter {
        
        /// <summary>
        /// Set only by the constructor; no shown code reads it.
        /// </summary>
        private Axkonverter parent;
        
        public AxkonverterEventMulticaster(Axkonverter parent) {
            this.parent = parent;
        }
    }
}
#pragma warning restore 1591
