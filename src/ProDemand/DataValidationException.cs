/*
 * Exception raised when intent request data fails validation, carrying a message and optionally an
 * inner exception.
 */
using System;

[Serializable]
public class DataValidationException : Exception
{
    public DataValidationException()
    { }

    public DataValidationException(string message) : base(message)
    { }

    public DataValidationException(string message, Exception inner) : base(message, inner)
    { }
}
