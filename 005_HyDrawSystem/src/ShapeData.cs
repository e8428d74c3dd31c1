/*
 * Defines the data groups attached to shapes, all built on Properties; only DesignData adds a
 * member of its own, a free-text design note, while ModelData and InternalProps add nothing.
 */
using VestLocalization;

namespace HyDrawSystem
{
    public class DesignData : Properties
    {
        private string mvarDesignNote;

        public string DesignNote
        {
            get
            {
                return mvarDesignNote;
            }
            set
            {
                mvarDesignNote = value;
            }
        }
    }

    public class ModelData : Properties
    {
        public ModelData() : base()
        {
        }
    }

    public class InternalProps : Properties
    {
        public InternalProps() : base()
        {
        }
    }

}
