// The MksV1 interface files import this namespace; every type they name resolves in
// TORROFEN.Taldetra.Interfaces, so the namespace only has to exist.
namespace TORROFEN.Taldetra.Base
{
}
