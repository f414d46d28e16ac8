/*
 * Declares an abstract model base implementing INotifyPropertyChanged, with nested attributes and
 * a four-value operation-state enum; only the length attribute stores data, and none of them are
 * read in this file.
 */
using System;
using System.ComponentModel;

namespace SolveTia.Models
{
    public abstract partial class BaseModel:INotifyPropertyChanged
    {
        /// <summary>
        /// Protected, so only derived model classes can call it; the abstract modifier already
        /// blocks direct instances.
        /// </summary>
        protected BaseModel()
        {
            
        }

        public class StringLengthAttribute : Attribute
        {
            public StringLengthAttribute(int Length)
            {
                this.Length = Length;
            }

            /// <summary>
            /// Has a public setter, so the length given to the constructor can be overwritten
            /// later.
            /// </summary>
            public int Length { get; set; }
        }

        public class RequiredAttribute : Attribute
        {
            public RequiredAttribute()
            {

            }
        }

        public class PhoneFormatAttribute : Attribute
        {
            public PhoneFormatAttribute()
            {

            }
        }

        public class EmailFormatAttribute : Attribute
        {
            public EmailFormatAttribute()
            {
            }
        }
        public class UrlFormatAttribute : Attribute
        {
            public UrlFormatAttribute()
            {
            }
        }

        public class SocialSecurityNumberFormatAttribute : Attribute
        {
            public SocialSecurityNumberFormatAttribute()
            {
            }
        }
        
        public enum OperationStateEnum
        {
            /// <summary>
            /// None is the enum's zero default, so an unassigned field of this type reads as None.
            /// </summary>
            None,
            Add,
            Modify,
            Delete
        }

        
    }
}
