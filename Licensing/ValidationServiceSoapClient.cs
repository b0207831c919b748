using System.CodeDom.Compiler;
using System.Diagnostics;
using System.ServiceModel;

namespace SYVEZA.ValidationService
{
	/// <summary>
	/// Client of the validation service. Its endpoint comes from the application's configuration
	/// (contract "ValidationService.ValidationServiceSoap").
	/// </summary>
	[DebuggerStepThrough]
	[GeneratedCode("System.ServiceModel", "4.0.0.0")]
	public class ValidationServiceSoapClient : ClientBase<ValidationServiceSoap>, ValidationServiceSoap
	{
		ValidateResponse ValidationServiceSoap.Validate(ValidateRequest request)
		{
			return base.Channel.Validate(request);
		}

		public string Validate(AuthHeader AuthHeader, string licenseString, string licenseType, ref string validationMessage)
		{
			ValidateResponse retVal = ((ValidationServiceSoap)this).Validate(new ValidateRequest(AuthHeader, licenseString, licenseType, validationMessage));
			validationMessage = retVal.validationMessage;
			return retVal.ValidateResult;
		}
	}
}
