/*
 * Handles account login and logout over HTTP by passing each request body to the injected IAccount
 * service and returning its result with status 200. A NotFoundException from the service becomes a
 * 404 whose body is built by ResponseBuilder. Any other exception leaves the action unhandled.
 */
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Helper;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using System;
using System.Threading.Tasks;

namespace Prirobex.API.Controllers
{
    /// <summary>
    /// The route resolves to api/Account. Both actions share this one path and differ only by HTTP
    /// verb: POST logs in and PUT logs out.
    /// </summary>
    [Route("api/[controller]")]
    [ApiController]
    public class AccountController : ControllerBase
    {
        private readonly IAccount _accountService;

        public AccountController(IAccount accountService)
        {
            _accountService = accountService;
        }

        [ProducesResponseType(typeof(ResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost]
        public async Task<IActionResult> Login(LoginMobileAppRequestModel loginMobileAppRequestModel)
        {
            try
            {
                var result = await _accountService.LoginNewMobileApp(loginMobileAppRequestModel).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                // Only the exception message reaches the client. The code 404 is passed both to
                // the builder body and as the HTTP status.
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [ProducesResponseType(typeof(ResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPut]
        public async Task<IActionResult> LogoutUser(LogoutUserRequestViewModel logoutUserRequestViewModel)
        {
            try
            {
                var result = await _accountService.LogoutUser(logoutUserRequestViewModel).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }
    }
}
