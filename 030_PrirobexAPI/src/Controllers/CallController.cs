/*
 * Handles call-related HTTP endpoints under api/Call: two lookup-list reads, call creation, NFC
 * acknowledgement, and three NFC close actions. Every action forwards its input to the injected
 * ICall service and wraps the result in a 200, while a NotFoundException becomes a 404 with a
 * ResponseBuilder body. The three close actions share the single service method NFCCloseCallSproc.
 * They differ only in the sp_ name string and the optional comment they pass to it.
 */
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc;
using Prirobex.Core.Exceptions;
using Prirobex.Core.Helper;
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Prirobex.API.Controllers
{
    [Route("api/[controller]")]
    [ApiController]
    public class CallController : ControllerBase
    {
        /// <summary>
        /// Registered as scoped in Startup, so each request gets its own service instance; the
        /// controller keeps no other state.
        /// </summary>
        private readonly ICall _callService;

        public CallController(ICall callService)
        {
            _callService = callService;
        }

        /// <summary>
        /// Explicit templates give each action its own path segment, e.g. GET
        /// api/Call/GetNotifyEvents, so several POST actions can live on one controller.
        /// </summary>
        [HttpGet("GetNotifyEvents")]
        [ProducesResponseType(typeof(List<NotifyEventsViewModel>), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        public async Task<IActionResult> GetNotifyEvents()
        {
            try
            {
                // An empty list from the service still returns 200 with an empty JSON array; only
                // a thrown NotFoundException yields 404.
                var result = await _callService.GetAllNotifyEvents().ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [HttpGet("GetSequenceNames")]
        [ProducesResponseType(typeof(List<SequenceNamesViewModel>), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        public async Task<IActionResult> GetSequenceNames()
        {
            try
            {
                var result = await _callService.GetAllSequenceNames().ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [ProducesResponseType(typeof(ResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("CreateCall")]
        public async Task<IActionResult> CreateCall(CreateCallViewModel createCallViewModel)
        {
            try
            {
                // Because of ApiController, the complex parameter is bound from the JSON body, and
                // an invalid model state returns 400 before this line runs.
                var result = await _callService.CreateCall(createCallViewModel).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [ProducesResponseType(typeof(CallAcknowledgeResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("NFCAcknowledge")]
        public async Task<IActionResult> NFCAcknowledge(NFCAcknowledgeModel nfcAcknowledgeModel)
        {
            try
            {
                var result = await _callService.NFCAcknowledgementCall(nfcAcknowledgeModel).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        /// <summary>
        /// The declared response types only describe the action in the Swagger document; they do
        /// not change what Ok serializes.
        /// </summary>
        [ProducesResponseType(typeof(NFCCloseRequestResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("NFCCloseWithOutFurtherAction")]
        public async Task<IActionResult> NFCCloseWithOutFurtherAction(NFCCloseRequestModel nfcCloseRequestModel)
        {
            try
            {
                // Passes null as the comment because this action takes no free text; the name
                // string selects which close behaviour the service runs.
                var result = await _callService.NFCCloseCallSproc(nfcCloseRequestModel, "sp_NFC_CloseWithOutFurtherAction", null).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [ProducesResponseType(typeof(NFCCloseRequestResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("NFCCloseAndComment")]
        public async Task<IActionResult> NFCCloseAndComment(NFCCloseAndCommentRequestModel request)
        {
            try
            {
                // Copies the four shared fields into the plain close model so the same service
                // method can be reused; the comment travels separately as the third argument.
                var nfcCloseRequestModel = new NFCCloseRequestModel
                {
                    ContactType = request.ContactType,
                    MobileAppMessage_ID = request.MobileAppMessage_ID,
                    NFCMachineId = request.NFCMachineId,
                    ServiceDevice_ID = request.ServiceDevice_ID
                };
                var result = await _callService.NFCCloseCallSproc(nfcCloseRequestModel, "sp_NFC_CloseandComment", request.Comment).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }

        [ProducesResponseType(typeof(NFCCloseRequestResponseModel), StatusCodes.Status200OK)]
        [ProducesResponseType(typeof(HttpResponseErrorModel), StatusCodes.Status404NotFound)]
        [HttpPost("NFCEscalate")]
        public async Task<IActionResult> NFCEscalate(NFCCloseRequestModel nfcCloseRequestModel)
        {
            try
            {
                // Escalation takes the same request shape as close-without-further-action and
                // follows the same service path, differing only in the name string.
                var result = await _callService.NFCCloseCallSproc(nfcCloseRequestModel, "sp_NFC_Escalate", null).ConfigureAwait(false);
                return Ok(result);
            }
            catch (NotFoundException notfound)
            {
                return NotFound(ResponseBuilder.HandleResponse(StatusCodes.Status404NotFound, notfound.Message));
            }
        }
    }
}
