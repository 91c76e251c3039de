// Namespaces that presenters import but take no type from (the view proxies, the view
// messages and the presenter base of other versions of the program). Declared so that those
// imports resolve; they hold nothing.
namespace Calritro.ViewProxy.ProxyInterface { }
namespace Calritro.ViewProxy.ProxyEntity { }
namespace Calritro.View.Messages { }
namespace Calritro.View.Presenter.Base { }
namespace Calritro.View.Model.Product { }
namespace Calritro.View.Model.B2B { }
namespace Calritro.View.Common.CommandInfo.Security { }
