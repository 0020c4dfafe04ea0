using Prirobex.Core.ViewModels;

namespace Prirobex.Core.Helper
{
    public static class ResponseBuilder
    {
        /// <summary>The body of an error answer with its status code and message.</summary>
        public static HttpResponseErrorModel HandleResponse(int statusCode, string message)
        {
            return new HttpResponseErrorModel { StatusCode = statusCode, Message = message };
        }
    }

    public static class CommonHelper
    {
        /// <summary>The ids of a comma-separated list such as "3,5"; blank or non-numeric entries are skipped.</summary>
        public static List<int> GetIntList(string csv)
        {
            var list = new List<int>();
            foreach (var part in (csv ?? "").Split(','))
            {
                if (int.TryParse(part.Trim(), out var id)) list.Add(id);
            }
            return list;
        }

        /// <summary>The log text of an exception: the caller's context, the message and the inner exceptions' messages.</summary>
        public static string GetExceptionMessage(string context, Exception ex)
        {
            var text = context + ": " + ex.Message;
            for (var inner = ex.InnerException; inner != null; inner = inner.InnerException)
            {
                text += " -> " + inner.Message;
            }
            return text;
        }
    }
}
