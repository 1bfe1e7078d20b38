/*
 * Defines a three-level exception chain, ErrorSpecific under ErrorDetail under ErrorBase under
 * Exception; each level adds no state and passes its arguments straight up, so a handler catching
 * ErrorBase also catches the other two.
 */
using System;

namespace App.Errors3
{
    public class ErrorBase : Exception
    {
        public ErrorBase() : base()
        {
        }

        public ErrorBase(string message) : base(message)
        {
        }

        public ErrorBase(string message, Exception innerException) : base(message, innerException)
        {
        }
    }

    public class ErrorDetail : ErrorBase
    {
        public ErrorDetail() : base()
        {
        }

        public ErrorDetail(string message) : base(message)
        {
        }

        public ErrorDetail(string message, Exception innerException) : base(message, innerException)
        {
        }
    }

    /// <summary>
    /// Deepest level, so a catch for ErrorSpecific matches only this type, never a plain
    /// ErrorDetail or ErrorBase.
    /// </summary>
    public class ErrorSpecific : ErrorDetail
    {
        public ErrorSpecific() : base()
        {
        }

        public ErrorSpecific(string message) : base(message)
        {
        }

        public ErrorSpecific(string message, Exception innerException) : base(message, innerException)
        {
        }
    }
}
