using System;

namespace SmartCounterWeb
{
    /// <summary>An answer of the counter web service that is not a success.</summary>
    public class ApiException : Exception
    {
        public int StatusCode { get; }
        public string Response { get; }

        public ApiException(string message, int statusCode, string response, Exception innerException = null)
            : base(message, innerException)
        {
            StatusCode = statusCode;
            Response = response;
        }
    }
}
