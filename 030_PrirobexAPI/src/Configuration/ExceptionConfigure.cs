using System.Text.Json;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Logging;
using Prirobex.Core.Helper;

namespace Prirobex.API.Configuration
{
    public static class ExceptionConfigure
    {
        /// <summary>
        /// The global handler: an exception that no action catches is logged and answered with
        /// 500 and the exception's type and message, the way the controllers answer a 404.
        /// </summary>
        public static void UseExceptionConfigure(this IApplicationBuilder app, ILogger log)
        {
            app.Use(async (context, next) =>
            {
                try
                {
                    await next();
                }
                catch (Exception ex) when (!context.Response.HasStarted)
                {
                    log.LogError(ex, CommonHelper.GetExceptionMessage("Unhandled exception on " + context.Request.Path, ex));
                    context.Response.Clear();
                    context.Response.StatusCode = StatusCodes.Status500InternalServerError;
                    context.Response.ContentType = "application/json";
                    var body = ResponseBuilder.HandleResponse(StatusCodes.Status500InternalServerError, ex.GetType().Name + ": " + ex.Message);
                    await context.Response.WriteAsync(JsonSerializer.Serialize(body, JsonSerializerOptions.Web));
                }
            });
        }
    }
}
