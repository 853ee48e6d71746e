using System;
using System.ComponentModel;

namespace EvsaRen
{
    /// <summary>
    /// It ensures all object has a unique Id and it also extends the INotifyPropertyChanged interface.
    /// The Guid is the object unique Id
    /// </summary>
    public interface ISyncedObject : INotifyPropertyChanged
    {
        /// <summary>
        /// Unique identifier of the object; read-only through this interface, so implementers
        /// decide how it is assigned.
        /// </summary>
        Guid Guid
        {
            get;
        }
    }
}
