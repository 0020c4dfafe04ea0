using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Xml.Serialization;

namespace DORMERIX.Objects
{
    /// <summary>An object whose copies can be made for editing (see SQLLib's DBCloneMe).</summary>
    public interface ICloneableObject
    {
    }

    /// <summary>
    /// Base of the editable data objects (SQLLib.SqlObject, Bpobject, RegLm, StartEndTimes...).
    /// Property setters call OnValueChanged so bound editors refresh; IsValid and sError check the
    /// object's DataAnnotations validation attributes (on its properties and on its class).
    /// </summary>
    [Serializable]
    public abstract class ValidityObject : GPI.IIsValid, ICloneableObject, INotifyPropertyChanged
    {
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>Tells binding (and any other listener) that the named property changed.</summary>
        public virtual void OnValueChanged(string propname)
        {
            PropertyChangedEventHandler h = PropertyChanged;
            if (h != null)
                h(this, new PropertyChangedEventArgs(propname));
        }

        /// <summary>Always True, so obj?.T is True exactly when obj is not Nothing.</summary>
        [Browsable(false), XmlIgnore]
        public bool T
        {
            get { return true; }
        }

        /// <summary>The failed validations; empty when the object is valid.</summary>
        protected virtual List<ValidationResult> GetValidationResults()
        {
            List<ValidationResult> results = new List<ValidationResult>();
            Validator.TryValidateObject(this, new ValidationContext(this, null, null), results, true);
            return results;
        }

        [Browsable(false), XmlIgnore]
        public virtual bool IsValid
        {
            get { return GetValidationResults().Count == 0; }
        }

        /// <summary>The messages of the failed validations, one a line; "" when valid.</summary>
        [Browsable(false), XmlIgnore]
        public virtual string sError
        {
            get { return string.Join(Environment.NewLine, GetValidationResults().Select(r => r.ErrorMessage)); }
        }
    }
}
