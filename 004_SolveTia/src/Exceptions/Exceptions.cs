/*
 * Sets up a two-level hierarchy of exceptions that carry only a message: five category types
 * derive from ESCException, and each named variant derives from one category. No type adds data,
 * so handlers can tell cases apart only by type. A catch for a category has to come before a catch
 * for ESCException, because the compiler rejects a narrower catch placed after a broader one.
 */
using System;

namespace SolveTia.Exceptions
{
    /// <summary>
    /// Base of the exceptions the controllers throw; callers catch the derived types to tell "not
    /// found", "already exists", "foreign key", "validation" and "truncation" apart. The RENBEDOR,
    /// MiroZo and TelleRia names are other names of the same exceptions and derive from them.
    /// </summary>
    public class ESCException : Exception
    {
        /// <summary>
        /// Takes only a message; no constructor in this hierarchy accepts an inner exception.
        /// </summary>
        public ESCException(string message) : base(message) { }
    }

    public class ESCForeignKeyException : ESCException
    {
        public ESCForeignKeyException(string message) : base(message) { }
    }

    public class ESCRecordAlreadyExistsException : ESCException
    {
        public ESCRecordAlreadyExistsException(string message) : base(message) { }
    }

    public class ESCRecordNotFoundException : ESCException
    {
        public ESCRecordNotFoundException(string message) : base(message) { }
    }

    /// <summary>
    /// No variant derives from this category.
    /// </summary>
    public class ESCTruncationException : ESCException
    {
        public ESCTruncationException(string message) : base(message) { }
    }

    public class ESCValidationException : ESCException
    {
        public ESCValidationException(string message) : base(message) { }
    }

    /// <summary>
    /// A handler for ESCForeignKeyException or ESCException also catches this, and each variant
    /// below is caught the same way by its own category.
    /// </summary>
    public class RENBEDORForeignKeyException : ESCForeignKeyException
    {
        public RENBEDORForeignKeyException(string message) : base(message) { }
    }

    public class RENBEDORRecordAlreadyExistsException : ESCRecordAlreadyExistsException
    {
        public RENBEDORRecordAlreadyExistsException(string message) : base(message) { }
    }

    public class RENBEDORRecordNotFoundException : ESCRecordNotFoundException
    {
        public RENBEDORRecordNotFoundException(string message) : base(message) { }
    }

    public class RENBEDORValidationException : ESCValidationException
    {
        public RENBEDORValidationException(string message) : base(message) { }
    }

    public class MiroZoAlreadyExistsException : ESCRecordAlreadyExistsException
    {
        public MiroZoAlreadyExistsException(string message) : base(message) { }
    }

    public class MiroZoNotFoundException : ESCRecordNotFoundException
    {
        public MiroZoNotFoundException(string message) : base(message) { }
    }

    /// <summary>
    /// Despite its different name, this sits under the foreign-key category.
    /// </summary>
    public class TelleRiaKeyException : ESCForeignKeyException
    {
        public TelleRiaKeyException(string message) : base(message) { }
    }
}
