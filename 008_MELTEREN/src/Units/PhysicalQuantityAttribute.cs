using System;

namespace MELTEREN.Units {
    /// <summary>
    /// Attribute to be used to set a physical quantity object.
    /// </summary>
    public class PhysicalQuantityAttribute : Attribute {
        /// <summary>
        /// The quantity defaults to Dimensionless, though the only constructor always replaces it.
        /// </summary>
        private PhysicalQuantity mPhysicalQuantity = PhysicalQuantity.Dimensionless;
        /// <summary>
        /// Initializes a new instance of the MELTEREN.Units.PhysicalQuantityAttribute class.
        /// </summary>
        /// <param name="quantity"></param>
        public PhysicalQuantityAttribute(PhysicalQuantity quantity) {
            // The quantity is fixed at construction; the attribute has no setter to change it
            // later.
            mPhysicalQuantity = quantity;
        }
        /// <summary>
        /// Gets the physical quantity.
        /// </summary>
        public PhysicalQuantity Quantity {
            get { return mPhysicalQuantity; }
        }
    }
}
