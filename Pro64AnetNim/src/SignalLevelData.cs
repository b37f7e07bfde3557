/*
 * Holds one byte-sized signal level as a data item in the data store tree, identified by the id it
 * was constructed with. The Level item is only created in Init, so it is null until Init has run.
 */
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    /// <summary>
    /// The same levelId is passed to the DataStore base and kept locally for the Id property.
    /// </summary>
    public class SignalLevelData : DataStore
    {
        /// <summary>
        /// Fixed at construction and never changed.
        /// </summary>
        int id;
        /// <summary>
        /// Null until Init runs.
        /// </summary>
        DataItem<byte> level;

        /// <summary>
        /// Read-only Id property for unique identifier for creation
        /// </summary>
        public int Id
        {
            // The getter has no side effects.
            get
            {
                // Returns the value passed to the constructor.
                return id;
            }
        }

        /// <summary>
        /// Read-only property level data item
        /// </summary>
        public DataItem<byte> Level
        {
            // Returns null before Init.
            get
            {
                // Returns the item created in Init.
                return level;
            }
        }


        #region Constructors


        /// <summary>
        /// The id is passed to the base constructor and also stored for the Id property.
        /// </summary>
        public SignalLevelData(int levelId)
            : base("SignalLevelData", levelId)
        {
            // Kept so Id can be read without going through the base.
            id = levelId;
        }

        #endregion //Constructors    

        #region DataStore (root) Init methods

        /// <summary>
        /// Initializes the data item using the specified parent.
        /// </summary>
        /// <param name="parent">The data item parent.</param>
        public override void Init(IDataStore parent)
        {
            // The item is created before base.Init with this as its parent and an initial level of
            // 0.
            level = new DataItem<byte>("Level", this, 0);
            // Base initialization runs after Level exists.
            base.Init(parent);
        }

        /// <summary>
        /// Adds nothing to the base behaviour.
        /// </summary>
        public override void InitComplete()
        {
            // Defers entirely to the base class.
            base.InitComplete();
        }
        #endregion

    }
}
