using System;
using System.CodeDom.Compiler;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Configuration;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Net;
using System.Net.Security;
using System.Reflection;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.ServiceModel;
using System.Text;
using System.Xml;
using System.Xml.Serialization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using Microsoft.VisualBasic.MyServices;
using Microsoft.VisualBasic.MyServices.Internal;

namespace Licensing
{
	[EditorBrowsable(EditorBrowsableState.Never)]
	[GeneratedCode("MyTemplate", "11.0.0.0")]
	internal class MyApplication : ApplicationBase
	{
		public MyApplication()
		{
		}
	}

	internal class AssemblyInfoAttribute : System.Attribute
	{
		public AssemblyInfoAttribute(string str)
		{
		}
	}

	[EditorBrowsable(EditorBrowsableState.Never)]
	[GeneratedCode("MyTemplate", "11.0.0.0")]
	internal class MyComputer : Computer
	{
		[DebuggerHidden]
		[EditorBrowsable(EditorBrowsableState.Never)]
		public MyComputer()
		{
		}
	}

	internal partial class AssemblyLoader
	{
		private static readonly Assembly loadedAssembly;

		static AssemblyLoader()
		{
			AppDomain.CurrentDomain.ResourceResolve += n;
			AppDomain.CurrentDomain.AssemblyResolve += m;
			Assembly executingAssembly = Assembly.GetExecutingAssembly();
			string assemblyName = m(executingAssembly);
			loadedAssembly = Assembly.Load(assemblyName);
		}

		// The loader's packed assemblies and names are not part of this build: nothing is decoded.
		private static string m(Assembly assembly)
		{
			return null;
		}

		private static Assembly m(object sender, ResolveEventArgs args)
		{
			return null;
		}

		private static Assembly n(object sender, ResolveEventArgs args)
		{
			return null;
		}
	}

	[HideModuleName]
	[StandardModule]
	[GeneratedCode("MyTemplate", "11.0.0.0")]
	internal sealed class MyServices2
	{
		[ComVisible(false)]
		[EditorBrowsable(EditorBrowsableState.Never)]
		internal sealed class ContextInstance<T0> where T0 : new()
		{
			private readonly ContextValue<T0> contextValue;

			[DebuggerHidden]
			[EditorBrowsable(EditorBrowsableState.Never)]
			public ContextInstance()
			{
				contextValue = new ContextValue<T0>();
			}

			internal T0 Instance
			{
				[DebuggerHidden]
				get
				{
					T0 val = contextValue.Value;
					if ((object)val == null)
					{
						val = Activator.CreateInstance<T0>();
						contextValue.Value = val;
					}
					T0 result = val;
					return result;
				}
			}
		}

		[MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
		[EditorBrowsable(EditorBrowsableState.Never)]
		internal sealed class WebServices2
		{
			[DebuggerHidden]
			[EditorBrowsable(EditorBrowsableState.Never)]
			public WebServices2()
			{
			}

			[DebuggerHidden]
			[EditorBrowsable(EditorBrowsableState.Never)]
			public override bool Equals(object o)
			{
				return base.Equals(RuntimeHelpers.GetObjectValue(o));
			}

			[DebuggerHidden]
			[EditorBrowsable(EditorBrowsableState.Never)]
			public override int GetHashCode()
			{
				return base.GetHashCode();
			}

			[DebuggerHidden]
			[EditorBrowsable(EditorBrowsableState.Never)]
			public override string ToString()
			{
				return base.ToString();
			}
		}

		private static readonly ContextInstance<MyComputer> computerInstance = new ContextInstance<MyComputer>();

		private static readonly ContextInstance<MyApplication> applicationInstance = new ContextInstance<MyApplication>();

		private static readonly ContextInstance<global::Microsoft.VisualBasic.ApplicationServices.User> userInstance = new ContextInstance<global::Microsoft.VisualBasic.ApplicationServices.User>();

		private static readonly ContextInstance<WebServices2> webServicesInstance = new ContextInstance<WebServices2>();

		[HelpKeyword("My.Computer")]
		internal static MyComputer Computer
		{
			[DebuggerHidden]
			get
			{
				return computerInstance.Instance;
			}
		}

		[HelpKeyword("My.Application")]
		internal static MyApplication Application
		{
			[DebuggerHidden]
			get
			{
				return applicationInstance.Instance;
			}
		}

		[HelpKeyword("My.User")]
		internal static global::Microsoft.VisualBasic.ApplicationServices.User User
		{
			[DebuggerHidden]
			get
			{
				return userInstance.Instance;
			}
		}

		[HelpKeyword("My.WebServices")]
		internal static WebServices2 WebServices
		{
			[DebuggerHidden]
			get
			{
				return webServicesInstance.Instance;
			}
		}
	}

	[GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0")]
	[DebuggerNonUserCode]
	[StandardModule]
	[HideModuleName]
	internal sealed class Resources2
	{
		private static ResourceManager resourceMan;

		private static CultureInfo resourceCulture;

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals((object)resourceMan, null))
				{
					resourceMan = new ResourceManager(Strings.aa(1), typeof(Resources2).Assembly);
				}
				return resourceMan;
			}
		}

		[EditorBrowsable(EditorBrowsableState.Advanced)]
		internal static CultureInfo Culture
		{
			get
			{
				return resourceCulture;
			}
			set
			{
				resourceCulture = value;
			}
		}
	}
}
namespace SYVEZA.My
{
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.9.0.0")]
	internal sealed class MySettings : ApplicationSettingsBase
	{
		private static MySettings defaultInstance = ((MySettings)SettingsBase.Synchronized((SettingsBase)new MySettings()));

		public static MySettings Default => defaultInstance;
	}
}
namespace Licensing
{
	[StandardModule]
	[DebuggerNonUserCode]
	[HideModuleName]
	internal sealed class MySettingsAccess
	{
		[HelpKeyword("My.Settings")]
		internal static global::SYVEZA.My.MySettings Settings => global::SYVEZA.My.MySettings.Default;
	}
}
namespace SYVEZA
{
	public class LicenseValidator
	{
		private class LicenseException : Exception
		{
			private LicenseStatus licenseStatus;

			public LicenseStatus LicenseStatus
			{
				get
				{
					return licenseStatus;
				}
				set
				{
					licenseStatus = value;
				}
			}

			public LicenseException()
			{
				LicenseStatus = LicenseStatus.UNDEFINED;
			}

			public LicenseException(string message) : base(message)
			{
				LicenseStatus = LicenseStatus.UNDEFINED;
			}

			public LicenseException(string message, LicenseStatus pErrorCode) : base(message)
			{
				LicenseStatus = LicenseStatus.UNDEFINED;
				LicenseStatus = pErrorCode;
			}
		}

		private LicenseBase licenseTemplate;

		private string message;

		public LicenseBase LicenseTemplate
		{
			get
			{
				return licenseTemplate;
			}
			set
			{
				licenseTemplate = value;
			}
		}

		public string Message => message;

		public LicenseValidator()
		{
			LicenseTemplate = null;
			message = "";
		}

		public LicenseStatus ValidateLicense(string licenseString)
		{
			LicenseStatus result = LicenseStatus.UNDEFINED;
			try
			{
				if (string.IsNullOrWhiteSpace(licenseString) || LicenseTemplate == null)
				{
					throw new LicenseException(Licensing.Strings.aa(28), LicenseStatus.UNDEFINED);
				}
				LicenseStatus licenseStatus = LicenseStatus.UNDEFINED;
				string validationMessage = "";
				byte[] array = default(byte[]);
				Assembly executingAssembly = Assembly.GetExecutingAssembly();
				using (MemoryStream memoryStream = new MemoryStream())
				{
					executingAssembly.GetManifestResourceStream(Licensing.Strings.aa(270)).CopyTo(memoryStream);
					array = memoryStream.ToArray();
				}
				licenseTemplate = LoadLicense(LicenseTemplate.GetType(), licenseString.Trim(), array, ref licenseStatus, ref validationMessage);
				if (licenseStatus == LicenseStatus.VALID)
				{
					bool flag = Operators.CompareString(LicenseTemplate.UID, HardwareInfo.GenerateUID(), TextCompare: false) == 0;
					if (LicenseTemplate.ExpirationDate.HasValue)
					{
						if (flag)
						{
							try
							{
								SecurityProtocolType securityProtocol = ServicePointManager.SecurityProtocol;
								if (securityProtocol.HasFlag(SecurityProtocolType.Ssl3) || securityProtocol.HasFlag(SecurityProtocolType.Tls) || securityProtocol.HasFlag(SecurityProtocolType.Tls11))
								{
									securityProtocol &= ~(SecurityProtocolType.Ssl3 | SecurityProtocolType.Tls | SecurityProtocolType.Tls11);
									if (securityProtocol == 0)
									{
										securityProtocol |= SecurityProtocolType.Tls12;
									}
									ServicePointManager.SecurityProtocol = securityProtocol;
								}
								using (global::SYVEZA.ValidationService.ValidationServiceSoapClient validationServiceSoapClient = new global::SYVEZA.ValidationService.ValidationServiceSoapClient())
								{
									global::SYVEZA.ValidationService.AuthHeader authHeader = new global::SYVEZA.ValidationService.AuthHeader
									{
										UserName = Licensing.Strings.aa(321),
										Password = Licensing.Strings.aa(344)
									};
									string statusText = validationServiceSoapClient.Validate(authHeader, licenseString, LicenseTemplate.GetType().AssemblyQualifiedName, ref validationMessage);
									licenseStatus = (LicenseStatus)Enum.Parse(typeof(LicenseStatus), statusText);
									if (licenseStatus == LicenseStatus.VALID)
									{
										message = validationMessage;
										result = licenseStatus;
									}
									else
									{
										message = validationMessage;
										result = licenseStatus;
									}
								}
							}
							catch (Exception ex2)
							{
								ProjectData.SetProjectError(ex2);
								throw new LicenseException(Licensing.Strings.aa(361), LicenseStatus.NO_INTERNET);
							}
						}
						else
						{
							throw new LicenseException(Licensing.Strings.aa(470), LicenseStatus.INVALID_MACHINE_CODE);
						}
					}
					else if (!flag)
					{
						throw new LicenseException(Licensing.Strings.aa(670), LicenseStatus.INVALID_MACHINE_CODE);
					}
					else
					{
						try
						{
							if (Licensing.MyServices2.Computer.Network.Ping(Licensing.Strings.aa(836)))
							{
								try
								{
									SecurityProtocolType securityProtocol2 = ServicePointManager.SecurityProtocol;
									if (securityProtocol2.HasFlag(SecurityProtocolType.Ssl3) || securityProtocol2.HasFlag(SecurityProtocolType.Tls) || securityProtocol2.HasFlag(SecurityProtocolType.Tls11))
									{
										securityProtocol2 &= ~(SecurityProtocolType.Ssl3 | SecurityProtocolType.Tls | SecurityProtocolType.Tls11);
										if (securityProtocol2 == 0)
										{
											securityProtocol2 |= SecurityProtocolType.Tls12;
										}
										ServicePointManager.SecurityProtocol = securityProtocol2;
									}
									using (global::SYVEZA.ValidationService.ValidationServiceSoapClient validationServiceSoapClient2 = new global::SYVEZA.ValidationService.ValidationServiceSoapClient())
									{
										global::SYVEZA.ValidationService.AuthHeader authHeader2 = new global::SYVEZA.ValidationService.AuthHeader
										{
											UserName = Licensing.Strings.aa(321),
											Password = Licensing.Strings.aa(344)
										};
										string statusText2 = validationServiceSoapClient2.Validate(authHeader2, licenseString, LicenseTemplate.GetType().AssemblyQualifiedName, ref validationMessage);
										licenseStatus = (LicenseStatus)Enum.Parse(typeof(LicenseStatus), statusText2);
									}
									message = validationMessage;
									result = licenseStatus;
								}
								catch (Exception ex5)
								{
									ProjectData.SetProjectError(ex5);
									Exception ex6 = ex5;
									message = ex6.Message;
									result = LicenseStatus.VALID;
									ProjectData.ClearProjectError();
								}
							}
							else
							{
								message = Licensing.Strings.aa(865);
								result = LicenseStatus.VALID;
							}
						}
						catch (Exception ex7)
						{
							ProjectData.SetProjectError(ex7);
							message = Licensing.Strings.aa(865);
							result = LicenseStatus.VALID;
							ProjectData.ClearProjectError();
						}
					}
				}
				else
				{
					throw new LicenseException(validationMessage, licenseStatus);
				}
			}
			catch (LicenseException ex)
			{
				ProjectData.SetProjectError(ex);
				LicenseException ex2 = ex;
				message = ex2.Message;
				result = ex2.LicenseStatus;
				ProjectData.ClearProjectError();
			}
			catch (Exception ex3)
			{
				ProjectData.SetProjectError(ex3);
				Exception ex4 = ex3;
				message = ex4.Message;
				result = LicenseStatus.INVALID;
				ProjectData.ClearProjectError();
			}
			return result;
		}

		public bool ValidateLicenseExists(string licenseString)
		{
			bool result = false;
			try
			{
				LicenseStatus pOut = LicenseStatus.UNDEFINED;
				string pMessage = "";
				byte[] pState = default(byte[]);
				Assembly executingAssembly = Assembly.GetExecutingAssembly();
				MyLicense myLicense = null;
				using (MemoryStream memoryStream = new MemoryStream())
				{
					executingAssembly.GetManifestResourceStream(Licensing.Strings.aa(270)).CopyTo(memoryStream);
					pState = memoryStream.ToArray();
				}
				myLicense = new MyLicense();
				myLicense = (MyLicense)LoadLicense(myLicense.GetType(), licenseString.Trim(), pState, ref pOut, ref pMessage);
				result = pOut == LicenseStatus.VALID;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				result = false;
				ProjectData.ClearProjectError();
			}
			return result;
		}

		private LicenseBase LoadLicense(Type licenseType, string licenseString, byte[] certificateData, ref LicenseStatus status, ref string validationMessage)
		{
			validationMessage = string.Empty;
			status = LicenseStatus.UNDEFINED;
			LicenseBase result;
			if (string.IsNullOrWhiteSpace(licenseString))
			{
				status = LicenseStatus.UNDEFINED;
				result = null;
			}
			else
			{
				string text = string.Empty;
				LicenseBase licenseBase = null;
				try
				{
					var certificate = new System.Security.Cryptography.X509Certificates.X509Certificate2(certificateData);
					RSACryptoServiceProvider key = (RSACryptoServiceProvider)certificate.PublicKey.Key;
					XmlDocument xmlDocument = new XmlDocument();
					xmlDocument.XmlResolver = null;
					xmlDocument.PreserveWhitespace = true;
					xmlDocument.LoadXml(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(licenseString)));
					if (VerifyXmlSignature(xmlDocument, (RSA)key))
					{
						XmlNodeList elementsByTagName = xmlDocument.GetElementsByTagName(Licensing.Strings.aa(954));
						xmlDocument.DocumentElement.RemoveChild(elementsByTagName[0]);
						text = xmlDocument.OuterXml;
						XmlSerializer xmlSerializer = new XmlSerializer(typeof(LicenseBase), new Type[1]
						{
							licenseType
						});
						using (StringReader textReader = new StringReader(text))
						{
							licenseBase = (LicenseBase)xmlSerializer.Deserialize(textReader);
						}
						status = LicenseStatus.VALID;
						status = licenseBase.DoExtraValidation(ref validationMessage);
					}
					else
					{
						status = LicenseStatus.INVALID;
						validationMessage = Licensing.Strings.aa(973);
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					Exception ex2 = ex;
					status = LicenseStatus.INVALID;
					validationMessage = ex2.Message;
					ProjectData.ClearProjectError();
				}
				result = licenseBase;
			}
			return result;
		}

		private LicenseBase LoadLicense(Type licenseType, string licenseString, string certificatePath, ref LicenseStatus status, ref string validationMessage)
		{
			validationMessage = string.Empty;
			status = LicenseStatus.UNDEFINED;
			LicenseBase result;
			if (string.IsNullOrWhiteSpace(licenseString))
			{
				status = LicenseStatus.UNDEFINED;
				result = null;
			}
			else
			{
				string text = string.Empty;
				LicenseBase licenseBase = null;
				try
				{
					var certificate = new System.Security.Cryptography.X509Certificates.X509Certificate2(certificatePath);
					RSACryptoServiceProvider key = (RSACryptoServiceProvider)certificate.PublicKey.Key;
					XmlDocument xmlDocument = new XmlDocument();
					xmlDocument.XmlResolver = null;
					xmlDocument.PreserveWhitespace = true;
					xmlDocument.LoadXml(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(licenseString)));
					if (VerifyXmlSignature(xmlDocument, (RSA)key))
					{
						XmlNodeList elementsByTagName = xmlDocument.GetElementsByTagName(Licensing.Strings.aa(954));
						xmlDocument.DocumentElement.RemoveChild(elementsByTagName[0]);
						text = xmlDocument.OuterXml;
						XmlSerializer xmlSerializer = new XmlSerializer(typeof(LicenseBase), new Type[1]
						{
							licenseType
						});
						using (StringReader textReader = new StringReader(text))
						{
							licenseBase = (LicenseBase)xmlSerializer.Deserialize(textReader);
						}
						status = LicenseStatus.VALID;
						status = licenseBase.DoExtraValidation(ref validationMessage);
					}
					else
					{
						status = LicenseStatus.INVALID;
						validationMessage = Licensing.Strings.aa(973);
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					Exception ex2 = ex;
					status = LicenseStatus.INVALID;
					validationMessage = ex2.Message;
					ProjectData.ClearProjectError();
				}
				result = licenseBase;
			}
			return result;
		}

		private static bool VerifyXmlSignature(XmlDocument document, RSA key)
		{
			if (document == null)
			{
				throw new ArgumentException(Licensing.Strings.aa(1036));
			}
			if (key == null)
			{
				throw new ArgumentException(Licensing.Strings.aa(1043));
			}
			System.Security.Cryptography.Xml.SignedXml signedXml = new System.Security.Cryptography.Xml.SignedXml(document);
			XmlNodeList elementsByTagName = document.GetElementsByTagName(Licensing.Strings.aa(954));
			if (elementsByTagName.Count <= 0)
			{
				throw new System.Security.Cryptography.CryptographicException(Licensing.Strings.aa(1050));
			}
			if (elementsByTagName.Count >= 2)
			{
				throw new System.Security.Cryptography.CryptographicException(Licensing.Strings.aa(1171));
			}
			signedXml.LoadXml((XmlElement)elementsByTagName[0]);
			return signedXml.CheckSignature(key);
		}

		public string GenerateUID(string appName)
		{
			return HardwareInfo.GenerateUID(appName);
		}

		public bool ValidateUIDFormat(string UID)
		{
			return HardwareInfo.ValidateUIDFormat(UID);
		}
	}
}
namespace SYVEZA.ValidationService
{
	[XmlType(Namespace = "https://validation.example/")]
	[Serializable]
	[GeneratedCode("System.Xml", "4.7.3062.0")]
	[DebuggerStepThrough]
	[DesignerCategory("code")]
	public class AuthHeader : INotifyPropertyChanged
	{
		private string userNameField;

		private string passwordField;

		private System.Xml.XmlAttribute[] anyAttrField;

		[XmlElement(Order = 0)]
		public string UserName
		{
			get
			{
				return userNameField;
			}
			set
			{
				userNameField = value;
				RaisePropertyChanged(Licensing.Strings.aa(1317));
			}
		}

		[XmlElement(Order = 1)]
		public string Password
		{
			get
			{
				return passwordField;
			}
			set
			{
				passwordField = value;
				RaisePropertyChanged(Licensing.Strings.aa(1334));
			}
		}

		[XmlAnyAttribute]
		public System.Xml.XmlAttribute[] AnyAttr
		{
			get
			{
				return anyAttrField;
			}
			set
			{
				anyAttrField = value;
				RaisePropertyChanged(Licensing.Strings.aa(1351));
			}
		}

		public event PropertyChangedEventHandler PropertyChanged;

		public AuthHeader()
		{
		}

		protected void RaisePropertyChanged(string propertyName)
		{
			PropertyChangedEventHandler propertyChangedEventHandler = PropertyChanged;
			if (propertyChangedEventHandler != null)
			{
				propertyChangedEventHandler((object)this, new PropertyChangedEventArgs(propertyName));
			}
		}
	}
	[GeneratedCode("System.ServiceModel", "4.0.0.0")]
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[DebuggerStepThrough]
	[MessageContract(IsWrapped = true, WrapperName = "Validate", WrapperNamespace = "https://validation.example/")]
	public class ValidateRequest
	{
		[MessageHeader(Namespace = "https://validation.example/")]
		public AuthHeader AuthHeader;

		[MessageBodyMember(Namespace = "https://validation.example/", Order = 0)]
		public string licenseString;

		[MessageBodyMember(Namespace = "https://validation.example/", Order = 1)]
		public string licenseType;

		[MessageBodyMember(Namespace = "https://validation.example/", Order = 2)]
		public string validationMessage;

		public ValidateRequest()
		{
		}

		public ValidateRequest(AuthHeader AuthHeader, string licenseString, string licenseType, string validationMessage)
		{
			this.AuthHeader = AuthHeader;
			this.licenseString = licenseString;
			this.licenseType = licenseType;
			this.validationMessage = validationMessage;
		}
	}
	[EditorBrowsable(EditorBrowsableState.Advanced)]
	[GeneratedCode("System.ServiceModel", "4.0.0.0")]
	[MessageContract(IsWrapped = true, WrapperName = "ValidateResponse", WrapperNamespace = "https://validation.example/")]
	[DebuggerStepThrough]
	public class ValidateResponse
	{
		[MessageBodyMember(Namespace = "https://validation.example/", Order = 0)]
		public string ValidateResult;

		[MessageBodyMember(Namespace = "https://validation.example/", Order = 1)]
		public string validationMessage;

		public ValidateResponse()
		{
		}

		public ValidateResponse(string ValidateResult, string validationMessage)
		{
			this.ValidateResult = ValidateResult;
			this.validationMessage = validationMessage;
		}
	}
	[GeneratedCode("System.ServiceModel", "4.0.0.0")]
	[ServiceContract(Namespace = "https://validation.example/", ConfigurationName = "ValidationService.ValidationServiceSoap")]
	public interface ValidationServiceSoap
	{
		[OperationContract(Action = "https://validation.example/Validate", ReplyAction = "*")]
		[XmlSerializerFormat(SupportFaults = true)]
		ValidateResponse Validate(ValidateRequest request);
	}
}
namespace Licensing
{
	internal class Strings
	{
		internal static readonly byte[] resourceData;

		static Strings()
		{
			checked
			{
				if (resourceData == null)
				{
					string resourceName = "TGljZW5zZVZhbGlkYXRvciQ=";
					byte[] array = Convert.FromBase64String(resourceName);
					resourceName = System.Text.Encoding.UTF8.GetString(array, 0, array.Length);
					System.IO.Stream manifestResourceStream = Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName);
					resourceData = StreamCache.al(97L, manifestResourceStream);
				}
			}
		}

		// Hidden-string lookup. Its table is not part of this build, so every lookup yields null.
		internal static string aa(int index)
		{
			return null;
		}
	}
}
namespace Licensing
{
	internal class StreamCache
	{
		private static readonly object syncRoot;

		private static readonly int maxValue;

		private static readonly int minValue;

		private static readonly MemoryStream inputStream;

		private static readonly MemoryStream outputStream;

		private static readonly byte currentByte;

		static StreamCache()
		{
			inputStream = null;
			outputStream = null;
			checked
			{
				maxValue = int.MaxValue;
				minValue = int.MinValue;
				inputStream = new MemoryStream(0);
				outputStream = new MemoryStream(0);
				syncRoot = new object();
			}
		}

		// Unpacks a hidden resource. Its key and format are not part of this build: nothing is unpacked.
		internal static byte[] al(long key, Stream stream)
		{
			return null;
		}
	}
}
