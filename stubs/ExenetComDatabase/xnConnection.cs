// Stand-in for the interop assembly of the ExenetComDatabase COM component, which is not part
// of this project: it holds only the connection type that _cptTimeSurveyDets.Initialize takes.
namespace ExenetComDatabase {
    
    
    public interface xnConnection {
    }
}
