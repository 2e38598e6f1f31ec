// Client functions the candidate pages call whose static HTML was lost.
function FunctionValidate() { return true; }
