/*
 * Looks up the image URL for a facial recognition event through the static
 * FacialRecognition.GetImageUrl helper and wraps it in a response model. Any exception is turned
 * into an error message in serror instead of being thrown.
 */
using Prirobex.Core.Interface;
using Prirobex.Core.ViewModels;

using Prirobex.Provider.UnitOfWork;
using static CompAPI.NMFunctions;

namespace Prirobex.Provider
{
    public class FacialRecognitionProvider : IFacialRecognition
    {
        private readonly IUnitOfWork _unitOfWork;
        public FacialRecognitionProvider(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }
        public async Task<FacialRecognitionImageUrlResponseModel> GetImageUrlAsync(long FREventID)
        {
            
            try
            {
                var returnError = string.Empty;
                // The lookup runs synchronously, so the method completes before it returns its
                // task.
                var result = FacialRecognition.GetImageUrl(FREventID);
                return new FacialRecognitionImageUrlResponseModel { serror = returnError, ImageUrl = result };
            }
            catch (Exception ex)
            {
                // ImageUrl is left unset on failure, so serror is the field that tells the caller
                // what went wrong.
                return new FacialRecognitionImageUrlResponseModel { serror = ex.Message };
            }
        }
    }
}
