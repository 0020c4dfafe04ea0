/*
 * Exposes the two POST routes of IPushNotification. Each action awaits the service and answers 200
 * with its ResponseModel, or 404 with an HttpResponseErrorModel when the service throws
 * NotFoundException. No other exception is caught here.
 */
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Helper;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;

namespace Prirobex.API.Controllers
{
    /// <summary>The push routes that the message service posts to (WebclientMobileConnection).</summary>
    [Route("api/[controller]")]
    [ApiController]
    public class PushNotificationController : ControllerBase
    {
        private readonly IPushNotification _pushNotification;

        public PushNotificationController(IPushNotification pushNotification)
        {
            _pushNotification = pushNotification;
        }

        /// <summary>
        /// POST api/PushNotification/SendNotification.
        /// </summary>
        [ProducesResponseType(typeof(ResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("SendNotification")]
        public async Task<IActionResult> SendNotification(PushNotificationRequestModel pushNotificationRequestModel)
        {
            // For example, an empty header makes the service throw, and the answer is 404 with
            // "message title is required"; a missing device token gives 404 the same way.
            try
            {
                var result = await _pushNotification.SendNotification(pushNotificationRequestModel).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        /// <summary>
        /// POST api/PushNotification/PushMobileStatus, with the whole roster as the request body.
        /// </summary>
        [ProducesResponseType(typeof(ResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("PushMobileStatus")]
        public async Task<IActionResult> PushMobileStatus(List<PushMobileStatusRequestModel> pushMobileStatusRequestModels)
        {
            // Uses the same 404 mapping, but a push that still fails after its retries throws
            // InvalidOperationException, which is not caught here.
            try
            {
                var result = await _pushNotification.PushMobileStatus(pushMobileStatusRequestModels).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }
    }
}
