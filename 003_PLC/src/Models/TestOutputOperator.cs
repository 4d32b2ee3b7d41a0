/*
 * Test-run calculator for output operators. It copies the result of the operator connected at
 * Input0ShapeId and shows it with that operator's formatting, so an output displays the source's
 * unit.
 */
namespace PLC.Models
{
    internal class TestOutputOperator : TestModelOperator
    {
        public TestOutputOperator(OperatorType _operatorType, System.Guid id) : base(_operatorType)
        {
            ShapeId = id;
        }

        internal override void ResultsAction()
        {
            Operator operatorInput = FunctionsScheme.GetOperatorByGuid(Input0ShapeId);
            Result = operatorInput.testOperator.Result;
        }

        internal override void Operator_ResultChanged(object sender, System.Guid e)
        {
            ResultsAction();
            ShowResult?.Invoke(ShapeId, ResultToString());
        }

        internal override string ResultToString()
        {
           return FunctionsScheme.GetOperatorByGuid(Input0ShapeId).testOperator.ResultToString();
        }
    }
}
